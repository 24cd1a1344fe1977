/*
 * Converts engineering values between metric and imperial units, and defines a plain record of
 * web-service fields. Each converter first turns its double into text using the current culture,
 * swaps commas for periods, then parses the text back with a culture-neutral format before
 * scaling. This keeps the number intact in cultures that write a comma as the decimal separator.
 * The record class only stores what it is given and shares no state with the converters.
 */
using System;

namespace PTCalc
{
    public class _unitConverter
    {
        /// <summary>
        /// A newly constructed NumberFormatInfo is culture-independent and reads a period as the
        /// decimal point; every converter shares it and none changes it.
        /// </summary>
        static IFormatProvider numformat = new System.Globalization.NumberFormatInfo();

        /// <summary>
        /// For example, 2.5 in a comma culture prints as "2,5", becomes "2.5", parses back to 2.5
        /// and returns 63.5 mm.
        /// </summary>
        public static double ConvertInchToMM(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 25.4;
        }

        /// <summary>
        /// Divides by 25.4 rather than multiplying, so 25.4 mm returns exactly 1 inch.
        /// </summary>
        public static double ConvertMMToInch(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) / 25.4;
        }

        public static double ConvertHPToKW(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 0.745999999998075;
        }

        public static double ConvertKWToHP(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 1.34048257373;
        }

        public static double ConvertMdivideSToFootdevideSec(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 3.28084;
        }

        public static double ConvertMdivideSToFootdevideMin(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 196.850394;
        }

        /// <summary>
        /// The factor 0.00508 is the reciprocal of 196.850394, so this conversion and
        /// ConvertMdivideSToFootdevideMin undo each other.
        /// </summary>
        public static double ConvertFootdevideMinToMdivideS(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 0.00508;
        }

        public static double ConvertLBToN(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 4.44822162825462;
        }

        public static double ConvertNToLB(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 0.224808942443;
        }

        public static double ConvertNmToLBFT(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 0.737562149277;
        }

        public static double ConvertLBFTToNm(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 1.35581794833189;
        }

        public static double ConvertKgToLbs(double value)
        {
            return Convert.ToDouble(value.ToString().Replace(",", "."), numformat) * 2.204623;
        }
    }

    /// <summary>
    /// Holds the fields of one web-service item without validating them; the dates stay as text and
    /// nothing here parses them.
    /// </summary>
    public class _webServiceData
    {
        private int _ApplicationID;

        public int ApplicationID
        {
            get { return _ApplicationID; }
            set { _ApplicationID = value; }
        }

        private int _LngID;

        public int LngID
        {
            get { return _LngID; }
            set { _LngID = value; }
        }

        private int _MessageID;

        public int MessageID
        {
            get { return _MessageID; }
            set { _MessageID = value; }
        }

        private int _recordID;

        public int RecordID
        {
            get { return _recordID; }
            set { _recordID = value; }
        }

        private string _StartDate;

        public string StartDate
        {
            get { return _StartDate; }
            set { _StartDate = value; }
        }

        private string _ExpirationDate;

        public string ExpirationDate
        {
            get { return _ExpirationDate; }
            set { _ExpirationDate = value; }
        }

        private string _Path;

        public string Path
        {
            get { return _Path; }
            set { _Path = value; }
        }

        private string _Description;

        public string Description
        {
            get { return _Description; }
            set { _Description = value; }
        }

        private string _Link;

        public string Link
        {
            get { return _Link; }
            set { _Link = value; }
        }
    }
}
