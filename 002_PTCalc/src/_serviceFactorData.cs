/*
 * Holds nine process-wide boolean flags as static fields, each behind a plain get/set property.
 * All start false, and every part of the program reads and writes the same values. Nothing here
 * links the flags: setting one leaves the others unchanged, so several can be true at once.
 */
namespace PTCalc
{
    /// <summary>
    /// Instances carry no state; every member is static, so creating an object of this class
    /// changes nothing.
    /// </summary>
    public class _serviceFactorData
    {

        /// <summary>
        /// Backing fields for the properties below; each property reads or writes its field
        /// directly, with no validation and no change notification.
        /// </summary>
        private static bool _rb10;
        private static bool _rbOver10;
        private static bool _rbOver16;
        private static bool _rbLD;
        private static bool _rbMD;
        private static bool _rbHD;
        private static bool _rbEhd;
        private static bool _rbSS;
        private static bool _rbHs;

        public static bool rb10
        {
            get
            {
                return _rb10;
            }
            set
            {
                _rb10 = value;
            }
        }

        public static bool rbOver10
        {
            get
            {
                return _rbOver10;
            }
            set
            {
                _rbOver10 = value;
            }
        }

        public static bool rbOver16
        {
            get
            {
                return _rbOver16;
            }
            set
            {
                _rbOver16 = value;
            }
        }

        public static bool rbLD
        {
            get
            {
                return _rbLD;
            }
            set
            {
                _rbLD = value;
            }
        }

        public static bool rbMD
        {
            get
            {
                return _rbMD;
            }
            set
            {
                _rbMD = value;
            }
        }

        public static bool rbHD
        {
            get
            {
                return _rbHD;
            }
            set
            {
                _rbHD = value;
            }
        }

        public static bool rbEhd
        {
            get
            {
                return _rbEhd;
            }
            set
            {
                _rbEhd = value;
            }
        }

        public static bool rbSS
        {
            get
            {
                return _rbSS;
            }
            set
            {
                _rbSS = value;
            }
        }

        public static bool rbHs
        {
            get
            {
                return _rbHs;
            }
            set
            {
                _rbHs = value;
            }
        }

    }
}
