/*
 * Turns a Base64 text into a string and a date. The bytes are read as UTF-8, and Decode splits the
 * text at '+', '-', '*' or '=' into decimal numbers. Each number, less 3896, becomes base-256
 * characters through IntTo256, and Decrypt treats the last ten decoded characters as the date.
 * Decrypt is the only entry point, and nothing is kept between calls.
 */
using System;

namespace Renlarex.MultiUser.OfficeLine
{
    internal static class HwpHelpers
    {
        /// <summary>
        /// Writes the value as base-256 digits, most significant first, with one char per digit;
        /// for example 300 gives the chars 1 and 44. Values below 256 return one char directly, and
        /// a negative value makes Convert.ToChar throw OverflowException.
        /// </summary>
        private static string IntTo256(long element)
        {
            string ret = "";

            if (element < 256)
            {
                return string.Join(ret, Convert.ToChar(element % 256));
            }

            while (element != 0)
            {
                ret = new string(Convert.ToChar(IntTo256(element % 256)), 1) + ret;
                element = element / 256;
            }

            return ret;
        }

        /// <summary>
        /// Returns the smallest index of any of '+', '-', '*' or '=', or -1 when none occurs; for
        /// "12-5+7" it returns 2.
        /// </summary>
        private static int GetNextPos(string text)
        {
            int l = text.IndexOf('+');

            var tmp = text.IndexOf('-');

            if (tmp >= 0)
            {
                if (tmp < l || l == -1)
                {
                    l = tmp;
                }
            }

            tmp = text.IndexOf("*", StringComparison.Ordinal);

            if (tmp >= 0)
            {
                if (tmp < l || l == -1)
                {
                    l = tmp;
                }
            }

            tmp = text.IndexOf('=');
            if (tmp >= 0)
            {
                if (tmp < l || l == -1)
                {
                    l = tmp;
                }
            }

            return l;
        }

        private static string Decode(string text)
        {
            string to_ret = "";
            var l = GetNextPos(text);

            // A non-empty text with no operator is read as one whole number.
            if (l == -1 && !string.IsNullOrEmpty(text))
            {
                long iTmp;

                if (long.TryParse(text.Substring(0, text.Length), out iTmp))
                {
                    to_ret = IntTo256(iTmp - 3896);
                }
            }

            // Each pass consumes the text up to and including the next operator; the loop stops
            // when no operator remains or one sits at index 0.
            while (l > 0)
            {
                int i;
                if (int.TryParse(text.Substring(0, l - 1), out i))
                {
                    to_ret = to_ret + IntTo256(i - 3896);
                    text = text.Remove(0, l + 1);
                    l = GetNextPos(text);
                }
            }

            return to_ret;
        }

        /// <summary>
        /// The decoded text must have at least ten chars or Substring throws; invalid Base64 throws
        /// FormatException, and the date is parsed with the current culture.
        /// </summary>
        internal static Tuple<string, DateTime> Decrypt(string encrypted)
        {
            var plain_bytes = Convert.FromBase64String(encrypted);
            var plain_decoded = Decode(System.Text.Encoding.UTF8.GetString(plain_bytes));

            return new Tuple<string, DateTime>(plain_decoded.Substring(0, plain_decoded.Length - 10),
                DateTime.Parse(plain_decoded.Substring(plain_decoded.Length - 10)));

        }
    }
}
