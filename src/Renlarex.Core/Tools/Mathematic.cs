/*
 * Rounds doubles and decimals half away from zero by scaling to a unit, and can push a decimal
 * result up or down. IncrementExpression splits a counter into a prefix, its last run of digits
 * and a suffix, then rewrites only the digit run and keeps its zero-padded width. Modulo10 folds a
 * digit string through a lookup table into one check digit.
 */
using System;
using System.Globalization;

namespace Renlarex.Core.Tools
{
    public static class Mathematic
    {
        public static double Round(double value, int decimals)
        {
            // The unit is 10 to the power of minus decimals, so 2 decimals gives 0.01 and -1
            // decimals rounds to tens.
            return RoundToUnit(value, 1d / Math.Pow(10d, decimals));
        }

        public static decimal Round(decimal value, int decimals)
        {
            return RoundToUnit(value, 1m / Convert.ToDecimal(Math.Pow(10d, decimals)));
        }

        public static decimal Round(decimal value, int decimals, short roundingType)
        {
            decimal rounded = Round(value, decimals);
            // Type 1 moves the result up by one unit if rounding took it below the value, and type
            // 2 moves it down if it went above. Any other type keeps plain rounding. Example:
            // 2.341 to 2 decimals rounds to 2.34, and type 1 turns that into 2.35.
            switch (roundingType)
            {
                case 1:
                    if (rounded < value)
                        rounded += Convert.ToDecimal(1d / Math.Pow(10d, decimals));
                    break;
                case 2:
                    if (rounded > value)
                        rounded -= Convert.ToDecimal(1d / Math.Pow(10d, decimals));
                    break;
            }

            return rounded;
        }

        public static double RoundToUnit(double value, double unit)
        {
            // Rounds the magnitude and then restores the sign, so ties go away from zero. The tiny
            // extra above 0.5 absorbs binary error: 2.345 / 0.01 gives 234.4999…, adding 0.5000001
            // floors to 235, and the result is 2.35.
            return Math.Sign(value) * Math.Floor(Math.Abs(value) / unit + 0.5000001) * unit;
        }

        public static decimal RoundToUnit(decimal value, decimal unit)
        {
            // Decimal division is exact, so a plain 0.5 is enough: -2.5 with unit 1 gives 2.5 +
            // 0.5 = 3, and sign -1 makes it -3.
            return Math.Sign(value) * Fix(Math.Abs(value) / unit + 0.5m) * unit;
        }

        public static decimal Fix(decimal value)
        {
            return Math.Sign(value) * Math.Floor(Math.Abs(value));
        }

        public static short Max(short n1, short n2)
        {
            return Math.Max(n1, n2);
        }

        public static decimal Max(decimal c1, decimal c2)
        {
            return Math.Max(c1, c2);
        }

        public static int Max(int l1, int l2)
        {
            return Math.Max(l1, l2);
        }

        public static short Min(short n1, short n2)
        {
            return Math.Min(n1, n2);
        }

        public static decimal Min(decimal c1, decimal c2)
        {
            return Math.Min(c1, c2);
        }

        public static int Min(int l1, int l2)
        {
            return Math.Min(l1, l2);
        }

        public static string IncrementExpression(string counter)
        {
            return IncrementExpression(counter, false);
        }

        /// <summary>
        ///     Increments (or decrements) the last group of digits of a counter, e.g. IN010200 or IN12345.
        /// </summary>
        public static string IncrementExpression(string counter, bool desc)
        {
            try
            {
                var digits = string.Empty;
                var prefix = string.Empty;
                var suffix = string.Empty;
                var newNumber = string.Empty;
                // A null counter is handled as empty, so incrementing yields "1" and decrementing
                // yields an empty string.
                counter = counter ?? string.Empty;
                var result = counter;
                if (counter.Length == 0 && !desc)
                    result = "1";

                // Scans right to left. Non-digits met before any digit form the suffix, then
                // digits are gathered until the next non-digit, which ends the prefix. "IN0099A"
                // gives "IN", "0099" and "A". A counter with no digit comes back unchanged.
                for (var i = counter.Length; i >= 1; i--)
                {
                    if (char.IsDigit(counter[i - 1]))
                        digits = counter.Substring(i - 1, 1) + digits;
                    else
                    {
                        if (digits.Length > 0)
                        {
                            prefix = counter.Substring(0, i);
                            break;
                        }

                        suffix = counter.Substring(i - 1, 1) + suffix;
                    }
                }

                if (digits.Length > 0)
                {
                    var number = Convert.ToDecimal(digits, CultureInfo.InvariantCulture);
                    if (desc)
                    {
                        // A counter at zero is returned as is rather than going negative.
                        if (number > 0m)
                            newNumber = Convert.ToString(number - 1m, CultureInfo.InvariantCulture);
                        else
                            return result;
                    }
                    else
                        newNumber = Convert.ToString(Math.Truncate(number) + 1m, CultureInfo.InvariantCulture);

                    // Keeps the wider of the old and new digit runs and left-pads with zeros, so
                    // "IN0099A" becomes "IN0100A" and "99" becomes "100".
                    var padded = new string('0', counter.Length) + newNumber;
                    digits = padded.Substring(padded.Length - Max(newNumber.Length, digits.Length));
                    result = prefix + digits + suffix;
                }

                return result;
            }
            catch
            {
                // Any exception, such as a digit run too long for decimal, returns the Overflow
                // resource text.
                return Properties.Resources.Overflow;
            }
        }

        public static bool IsNumeric(object expression)
        {
            double value;
            // Null becomes an empty string and fails. NumberStyles.Any also accepts signs,
            // separators, currency symbols and exponents, so true does not mean digits only.
            return double.TryParse(Convert.ToString(expression, CultureInfo.InvariantCulture), NumberStyles.Any,
                NumberFormatInfo.InvariantInfo, out value);
        }

        public static bool Equals(double value1, double value2)
        {
            return value1.Equals(value2);
        }

        public static bool Equals(float value1, float value2)
        {
            return value1.Equals(value2);
        }

        public static string Modulo10(string number)
        {
            if (!IsNumeric(number))
                return string.Empty;

            // The table is doubled so that carry plus digit, at most 18, stays in range.
            var table = "0946827135";
            table += table;
            var carry = 0;
            for (var i = 0; i <= number.Length - 1; i++)
            {
                // IsNumeric lets signs, points and spaces through, so any non-digit character here
                // gives an empty result.
                var digit = number[i] - '0';
                if (digit < 0 || digit > 9)
                    return string.Empty;
                carry = table[carry + digit] - '0';
            }

            return new string((char) ('0' + (10 - carry) % 10), 1);
        }
    }
}
