/*
 * Offers ordinal string comparisons and two formatters, plus many obsolete members that forward to
 * StringExtensions. The first Format picks "$n" replacement or composite formatting depending on
 * the expression. The second Format validates and pads an expression against a mask.
 * SplitFormatString cuts the mask into runs of equal characters, and GetInitializedStringArray
 * gives one empty slot per run. The input is then filled segment by segment, left to right.
 */
using System;
using System.Collections;
using System.Globalization;
using System.Text;
using Microsoft.VisualBasic;

namespace Renlarex.Core.Tools
{
    public static class StringHelper
    {
        public static bool Equals(string value1, string value2, bool ignoreCase)
        {
            // The static string.Equals is used, so two nulls compare equal and null never equals a
            // non-null string.
            return string.Equals(value1, value2,
                ignoreCase ? StringComparison.OrdinalIgnoreCase : StringComparison.Ordinal);
        }

        public static bool EqualsIgnCase(this string value1, string value2)
        {
            return string.Equals(value1, value2, StringComparison.OrdinalIgnoreCase);
        }

        public static bool AreEqual(string value1, string value2, bool ignoreCase)
        {
            return Equals(value1, value2, ignoreCase);
        }

        public static bool AreEqualIgnCase(string value1, string value2)
        {
            return EqualsIgnCase(value1, value2);
        }

        [Obsolete("Use EqualsIgnCase")]
        public static bool AreEqual(string value1, string value2)
        {
            return EqualsIgnCase(value1, value2);
        }

        [Obsolete("Use StringExtensions.Right")]
        public static string Right(string value, int length)
        {
            return StringExtensions.Right(value, length);
        }

        [Obsolete("Use StringExtensions.Left")]
        public static string Left(string value, int length)
        {
            return StringExtensions.Left(value, length);
        }

        [Obsolete("Use StringExtensions.TrimWhiteSpaceAndAsciiNull")]
        public static string Trim(string s)
        {
            return StringExtensions.TrimWhiteSpaceAndAsciiNull(s);
        }

        [Obsolete("Use StringExtensions.TrimEndChar")]
        public static string TrimChar(string exp, string charsToRemove)
        {
            return StringExtensions.TrimEndChar(exp, charsToRemove);
        }

        [Obsolete("Use StringExtensions.TrimCharStartEnd")]
        public static string TrimCharStartEnd(string exp, string charsToRemove)
        {
            return StringExtensions.TrimCharStartEnd(exp, charsToRemove);
        }

        public static string Format(string exp, params object[] replacements)
        {
            if (exp == null)
                throw new ArgumentNullException("exp");
            if (exp.Length == 0 || replacements == null || replacements.GetLength(0) == 0)
                return exp;

            // An expression holding any of $1 to $9 uses dollar replacement, otherwise it goes to
            // string.Format. "Hi $1" with "Ann" gives "Hi Ann", and "Hi {0}" gives the same
            // result.
            if (exp.Contains("$1") || exp.Contains("$2") || exp.Contains("$3") || exp.Contains("$4") ||
                exp.Contains("$5") || exp.Contains("$6") || exp.Contains("$7") || exp.Contains("$8") ||
                exp.Contains("$9"))
                return StringExtensions.ReplaceDollarParameters(exp, replacements);

            return string.Format(CultureInfo.InvariantCulture, exp, replacements);
        }

        [Obsolete("Use StringExtensions.ReplaceDollarParameters")]
        public static string ReplaceParameters(string exp, params object[] replacements)
        {
            return StringExtensions.ReplaceDollarParameters(exp, replacements);
        }

        [Obsolete("Use StringExtensions.CustomReplace")]
        public static string ReplaceString(string exp, string replaceText, string find)
        {
            return StringExtensions.CustomReplace(exp, replaceText, find);
        }

        [Obsolete("Use StringExtensions.CustomReplace")]
        public static string ReplaceString(string exp, string replaceText)
        {
            return StringExtensions.CustomReplace(exp, replaceText);
        }

        [Obsolete("Use StringExtensions.CustomReplace")]
        public static string ReplaceString(string exp)
        {
            return StringExtensions.CustomReplace(exp);
        }

        [Obsolete("Use StringExtensions.CustomReplaceMasked")]
        public static string ReplaceMasked(string exp, string find, string replace, string maskStart, string maskEnd)
        {
            return StringExtensions.CustomReplaceMasked(exp, find, replace, maskStart, maskEnd);
        }

        [Obsolete("Strings.InStrLast is obsolete. Use string.LastIndexOf instead")]
        public static short InStrLast(string arg, string search)
        {
            arg = arg ?? string.Empty;
            return (short) arg.LastIndexOf(search, StringComparison.Ordinal);
        }

        [Obsolete("Use StringExtensions.InStrPattern")]
        public static bool InStrPattern(string expression, string pattern, string joker)
        {
            return StringExtensions.InStrPattern(expression, pattern, joker);
        }

        [Obsolete("Use StringExtensions.InStrPattern")]
        public static bool InStrPattern(string expression, string pattern)
        {
            // This overload passes an empty joker, not the "*" the two-argument extension uses.
            return StringExtensions.InStrPattern(expression, pattern, "");
        }

        [Obsolete("Use StringExtensions.FormatDoubleQuoted")]
        public static string FormatDoubleQuoted(string s)
        {
            return StringExtensions.FormatDoubleQuoted(s);
        }

        [Obsolete("Use StringExtensions.FormatUnQuoted")]
        public static string FormatUnQuoted(string s)
        {
            return StringExtensions.FormatUnQuoted(s);
        }

        [Obsolete("Use StringExtensions.AdjustQuotes")]
        public static string AdjustQuotes(string sDataExpression)
        {
            return StringExtensions.AdjustQuotes(sDataExpression);
        }

        /// <summary>
        ///     Formats an expression against a mask made of segments of equal characters:
        ///     '@' any character, '#' digits padded left, '°' digits padded right, '~' digits, anything else a literal.
        /// </summary>
        public static string Format(string expression, string formatMask, bool isPartialKey, out bool valid)
        {
            var lastSegment = 0;
            var result = new StringBuilder();
            expression = expression ?? string.Empty;
            formatMask = formatMask ?? string.Empty;
            valid = true;
            // Trims and upper-cases the input first, so a literal mask character is compared
            // upper-cased. An empty input or mask returns the input, and it is valid only when
            // both are empty or isPartialKey is set.
            expression = expression.Trim().ToUpper(CultureInfo.InvariantCulture);
            if (expression.Length == 0 || formatMask.Length == 0)
            {
                valid = (formatMask.Length == 0 && expression.Length == 0) || isPartialKey;
                return expression;
            }

            int segmentCount;
            var maskSegments = SplitFormatString(formatMask, out segmentCount);
            var values = GetInitializedStringArray(segmentCount);
            var upperSegment = maskSegments.GetUpperBound(0);
            var segment = 0;

            // Each character is offered to the current segment and then to the following ones,
            // never to earlier ones. If the last segment refuses it, valid is false and the return
            // is empty, since result is only filled after this loop.
            foreach (var current in expression.ToCharArray())
            {
                var accepted = false;
                do
                {
                    var mask = maskSegments[segment];
                    switch (mask.Substring(0, 1))
                    {
                        case "@":
                            if (values[segment].Length < mask.Length)
                            {
                                values[segment] += current.ToString();
                                accepted = true;
                            }
                            break;
                        case "~":
                        case "°":
                        case "#":
                            if (values[segment].Length < mask.Length && char.IsDigit(current))
                            {
                                values[segment] += current.ToString();
                                accepted = true;
                            }
                            break;
                        default:
                            // A literal segment accepts its own character or a space and stores
                            // nothing. Its text is written back from the mask later.
                            if (Microsoft.VisualBasic.Strings.InStr(
                                    mask.Substring(0, 1).ToUpper(CultureInfo.InvariantCulture) + " ",
                                    Convert.ToString(current, CultureInfo.InvariantCulture),
                                    CompareMethod.Binary) > 0)
                                accepted = true;
                            break;
                    }

                    if (!accepted)
                    {
                        if (segment == upperSegment)
                        {
                            valid = false;
                            return result.ToString();
                        }

                        segment++;
                    }
                } while (!accepted);
            }

            // For a partial key, lastSegment starts just before the last filled segment. Literal
            // segments directly after that filled one are copied from the mask, and the loop stops
            // at the first '@', '~', '#' or '°' segment.
            if (isPartialKey)
            {
                for (var i = upperSegment; i >= 0; i--)
                {
                    if (values[i].Length > 0)
                    {
                        lastSegment = i - 1;
                        break;
                    }
                }

                for (var i = lastSegment + 2; i <= upperSegment; i++)
                {
                    if (Microsoft.VisualBasic.Strings.InStr("@~#°", maskSegments[i].Substring(0, 1),
                            CompareMethod.Binary) != 0)
                        break;
                    values[i] = maskSegments[i];
                    lastSegment++;
                }
            }
            else
                lastSegment = upperSegment;

            // Segments up to lastSegment are padded and literals restored. Example: mask "##-@@"
            // with "5-ab" splits into "##", "-" and "@@", and gives "05-AB".
            for (var i = 0; i <= lastSegment; i++)
            {
                switch (maskSegments[i].Substring(0, 1))
                {
                    case "°":
                        values[i] = values[i].PadRight(maskSegments[i].Length, '0');
                        break;
                    case "#":
                        values[i] = values[i].PadLeft(maskSegments[i].Length, '0');
                        break;
                    case "@":
                    case "~":
                        break;
                    default:
                        values[i] = maskSegments[i];
                        break;
                }

                result.Append(values[i]);
            }

            // The segment after lastSegment is appended without padding. With mask "##-@@" and
            // partial "5", the literal "-" is copied, "5" is padded, and the result is "05-".
            if (isPartialKey)
                result.Append(values[lastSegment + 1]);

            return result.ToString();
        }

        private static string[] GetInitializedStringArray(int maxElements)
        {
            // The count from SplitFormatString is the last index, not the length, hence the extra
            // slot.
            var array = new string[maxElements + 1];
            for (var i = 0; i < maxElements + 1; i++)
                array[i] = "";
            return array;
        }

        private static string[] SplitFormatString(string formatString, out int index)
        {
            index = 0;
            var segments = new ArrayList();
            // The mask must be non-empty, since the first character is read unchecked. Format
            // tests its length before calling.
            var previousCode = Microsoft.VisualBasic.Strings.Asc(formatString.Substring(0, 1));
            segments.Add(Microsoft.VisualBasic.Strings.Chr(previousCode).ToString());
            for (var i = 2; i <= formatString.Length; i++)
            {
                var current = formatString.Substring(i - 1, 1);
                // A change of character code starts a new segment, so "##-@@" yields "##", "-" and
                // "@@" with index 2.
                if (previousCode != Microsoft.VisualBasic.Strings.Asc(current))
                {
                    index++;
                    segments.Add("");
                    previousCode = Microsoft.VisualBasic.Strings.Asc(current);
                }

                segments[index] = (string) segments[index] + current;
            }

            return (string[]) segments.ToArray(typeof(string));
        }
    }
}
