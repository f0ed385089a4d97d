/*
 * Holds an error-code base value and a loose emptiness test for boxed values. Null,
 * non-convertible objects, DBNull, blank strings, invalid dates and zero numbers all count as
 * empty.
 */
using System;

namespace Renlarex.Core.Tools
{
    public static class Info
    {
        public static int VbObjectError
        {
            get { return -2147221504; }
        }

        public static bool IsNullOrEmpty(object value)
        {
            var convertible = value as IConvertible;
            if (convertible == null)
                return true;

            // A value that isn't IConvertible, null included, is treated as empty. A failed
            // conversion to double also counts as empty, so both false and 0 come out empty.
            switch (convertible.GetTypeCode())
            {
                case TypeCode.Empty:
                case TypeCode.DBNull:
                    return true;
                case TypeCode.String:
                    return convertible.ToString().TrimEnd().Length == 0;
                case TypeCode.DateTime:
                    return !DateTimeHelper.IsValidDate(value);
                default:
                    try
                    {
                        return convertible.ToDouble(null) == 0d;
                    }
                    catch (Exception)
                    {
                        return true;
                    }
            }
        }

        [Obsolete("Info.IsDigit is obsolete. Use Char.IsDigit(c) instead.")]
        public static bool IsDigit(int nChar)
        {
            return nChar >= '0' && nChar <= '9';
        }
    }
}
