/*
 * Renders values as SQL literal text through composite formatting. GetFormat hands back this
 * object as the custom formatter, and Format chooses a rendering by value type. Subclasses supply
 * only the date-and-time literal.
 */
using System;
using System.Globalization;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data
{
    public abstract class DataParameterFormatProvider : IFormatProvider, ICustomFormatter
    {
        /// <summary>
        /// Numbers use '.' as the decimal separator and no grouping whatever the current culture.
        /// So 1234.5m becomes "1234.5" even where the culture writes "1234,5".
        /// </summary>
        protected DataParameterFormatProvider()
        {
            numberFormatInfo = new CultureInfo("en-US", true).NumberFormat;
            numberFormatInfo.NumberDecimalSeparator = ".";
            numberFormatInfo.NumberGroupSeparator = string.Empty;
            numberFormatInfo.NumberDecimalDigits = 99;
        }

        public object GetFormat(Type formatType)
        {
            if (typeof (ICustomFormatter).Equals(formatType))
            {
                return this;
            }

            return null;
        }

        /// <summary>
        /// Null and DBNull become the keyword Null. Strings go to SqlStrings.ToSqlString with true
        /// only when the format is "s0" in any letter case. Other IFormattable values use their own
        /// formatting with the caller's provider, and anything else uses ToString.
        /// </summary>
        public string Format(string format, object arg, IFormatProvider formatProvider)
        {
            if (arg == null || arg == DBNull.Value)
            {
                return "Null";
            }

            if (arg is string)
            {
                return SqlStrings.ToSqlString(arg, 0 == string.Compare(format, "s0", StringComparison.OrdinalIgnoreCase));
            }

            if (arg is DateTime)
            {
                return FormatDateTime((DateTime) arg);
            }

            if (arg is decimal || arg is double || arg is float || arg is FixDigitsNumber)
            {
                return string.Format(numberFormatInfo, "{0}", arg);
            }

            var formattable = arg as IFormattable;

            if (formattable != null)
            {
                return formattable.ToString(format, formatProvider);
            }

            return arg.ToString();
        }

        protected abstract string FormatDateTime(DateTime arg);


        private NumberFormatInfo numberFormatInfo;
    }
}
