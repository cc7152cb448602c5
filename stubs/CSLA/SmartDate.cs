// Stands in for the CSLA business framework: a date that can be empty and is edited as text.
using System;
using System.Globalization;

namespace CSLA
{
    [Serializable]
    public class SmartDate : IComparable
    {
        private DateTime mDate = DateTime.MinValue;
        private string mFormat = "Short Date";

        public SmartDate()
        {
        }

        public SmartDate(string text)
        {
            mDate = StringToDate(text);
        }

        public SmartDate(DateTime value)
        {
            mDate = value;
        }

        // Empty text means an empty date; other text is parsed in the current culture.
        public string Text
        {
            get { return IsEmpty ? string.Empty : Microsoft.VisualBasic.Strings.Format(mDate, mFormat); }
            set { mDate = StringToDate(value); }
        }

        public DateTime Date
        {
            get { return mDate; }
            set { mDate = value; }
        }

        public bool IsEmpty
        {
            get { return mDate == DateTime.MinValue; }
        }

        // A .NET date format or a Visual Basic named format such as "Short Date" or "Long Time".
        public string FormatString
        {
            get { return mFormat; }
            set { mFormat = value; }
        }

        public static DateTime StringToDate(string value)
        {
            if (value == null || value.Trim().Length == 0)
                return DateTime.MinValue;
            DateTime result;
            if (DateTime.TryParse(value, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out result))
                return result;
            throw new ArgumentException("String value can not be converted to a date: " + value);
        }

        public int CompareTo(object obj)
        {
            SmartDate other = obj as SmartDate;
            if (other != null)
                return mDate.CompareTo(other.mDate);
            if (obj is DateTime)
                return mDate.CompareTo((DateTime)obj);
            throw new ArgumentException("Value is not a SmartDate or a DateTime");
        }

        public override string ToString()
        {
            return Text;
        }

        internal SmartDate Clone()
        {
            SmartDate copy = new SmartDate(mDate);
            copy.mFormat = mFormat;
            return copy;
        }

        internal void CopyFrom(SmartDate other)
        {
            mDate = other.mDate;
            mFormat = other.mFormat;
        }
    }
}
