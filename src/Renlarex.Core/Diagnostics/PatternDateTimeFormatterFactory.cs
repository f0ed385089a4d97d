/*
 * Supplies a formatter delegate that turns a DateTime value into text according to a pattern
 * parameter.
 */
using System;

namespace Renlarex.Core.Diagnostics
{
    public static class PatternDateTimeFormatterFactory
    {
        public static Func<object, string, string> Convert()
        {
            // The value must be a DateTime, otherwise the cast throws. An empty pattern uses the
            // default ToString, and "Iso8601" in any letter case becomes yyyy-MM-dd HH:mm:ss.
            return delegate(object value, string pattern)
            {
                if (string.IsNullOrEmpty(pattern))
                {
                    return ((DateTime)value).ToString();
                }

                if (pattern.Equals(Iso8601Name, StringComparison.OrdinalIgnoreCase))
                {
                    return ((DateTime)value).ToString(Iso8601Pattern);
                }
                return ((DateTime)value).ToString(pattern);
            };
        }

        public const string Iso8601Pattern = "yyyy-MM-dd HH:mm:ss";
        public const string Iso8601Name = "Iso8601";
    }
}
