/*
 * Holds one pulley datum diameter as two strings, DatumDiam and DatumDiamInch, with an integer Id.
 * ToString returns the inch text, so anything that shows the object by its text shows
 * DatumDiamInch.
 */
namespace PTCalc
{
    public class _pulleysMMconversion
    {

        private int _Id;
        private string _DatumDiam;
        private string _DatumDiamInch;

        public int Id
        {
            set
            {
                _Id = value;
            }
            get
            {
                return _Id;
            }
        }

        public string DatumDiam
        {
            set
            {
                _DatumDiam = value;
            }
            get
            {
                return _DatumDiam;
            }
        }

        public string DatumDiamInch
        {
            set
            {
                _DatumDiamInch = value;
            }
            get
            {
                return _DatumDiamInch;
            }
        }

        /// <summary>
        /// String.Format turns a null DatumDiamInch into an empty string instead of throwing.
        /// </summary>
        public override string ToString()
        {
            return string.Format("{0}", DatumDiamInch);
        }

    }
}
