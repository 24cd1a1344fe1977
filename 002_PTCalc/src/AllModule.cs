/*
 * Defines a belt record pairing an id with a length and its inch form, both kept as text, and a
 * static flag recording whether an update check is still needed.
 */
using System.Data.SqlClient;

namespace PTCalc
{
    public class _beltsMMconversion
    {
        private int _id;
        private string _beltLength;
        private string _beltLengthInch;

        public int Id
        {
            get
            {
                return _id;
            }
            set
            {
                _id = value;
            }
        }

        public string BeltLength
        {
            get
            {
                return _beltLength;
            }
            set
            {
                _beltLength = value;
            }
        }

        public string BeltLengthInch
        {
            get
            {
                return _beltLengthInch;
            }
            set
            {
                _beltLengthInch = value;
            }
        }

        /// <summary>
        /// Only the inch text is returned, so any control listing these objects shows just the inch
        /// length.
        /// </summary>
        public override string ToString()
        {
            return $"{BeltLengthInch}";
        }
    }


    public class _checkForUpdate
    {
        /// <summary>
        /// Static and initially true, so one value is shared process-wide until code sets it false.
        /// </summary>
        private static bool _CheckForUpdateNeeded = true;

        public static bool CheckForUpdateNeeded
        {
            get { return _CheckForUpdateNeeded; }
            set { _CheckForUpdateNeeded = value; }
        }
    }
}
