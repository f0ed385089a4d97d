/*
 * Provides null-tolerant string extensions. These cover substring and trimming, placeholder
 * replacement with masked regions skipped, quoting and unquoting with doubled quotes, Base64 text
 * round trips and wildcard matching. Most methods return an empty string for null or empty input
 * instead of throwing, except where a null check throws ArgumentNullException. The wildcard
 * overloads both route to a private matcher that splits the pattern through
 * Expression.Disassemble.
 */
using System;
using System.Globalization;
using System.Text;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    public static class StringExtensions
    {
        [NotNull]
        public static string Left([CanBeNull] this string value, int length)
        {
            // A length of zero or less, or a null or empty value, gives an empty string. A length
            // past the end returns the whole value.
            if (length <= 0 || string.IsNullOrEmpty(value))
                return string.Empty;
            if (length >= value.Length)
                return value;
            return value.Substring(0, length);
        }

        [NotNull]
        public static string Right([CanBeNull] this string value, int length)
        {
            if (length <= 0 || string.IsNullOrEmpty(value))
                return string.Empty;
            var valueLength = value.Length;
            if (length >= valueLength)
                return value;
            return value.Substring(valueLength - length, length);
        }

        [NotNull]
        public static string RemoveEnd([CanBeNull] this string value, int length)
        {
            // A non-positive length leaves the value unchanged, with null turned into empty.
            // Otherwise the last length characters are cut, so "ABCDE" with 2 gives "ABC".
            if (length <= 0)
                return value ?? string.Empty;
            if (string.IsNullOrEmpty(value))
                return string.Empty;
            var valueLength = value.Length;
            if (length >= valueLength)
                return string.Empty;
            return value.Substring(0, valueLength - length);
        }

        [NotNull]
        public static string TrimWhiteSpaceAndAsciiNull([CanBeNull] this string s)
        {
            if (string.IsNullOrEmpty(s))
                return string.Empty;
            // Whitespace is trimmed first, then everything from the first '\0' onward is cut. That
            // cut is not trimmed again, so "AB \0CD" gives "AB ".
            var trimmed = s.Trim();
            var nullIndex = trimmed.IndexOf('\0');
            return nullIndex >= 0 ? trimmed.Remove(nullIndex) : trimmed;
        }

        [NotNull]
        public static string TrimCharStartEnd([CanBeNull] this string exp, string charsToRemove)
        {
            if (string.IsNullOrEmpty(exp))
                return string.Empty;
            if (string.IsNullOrEmpty(charsToRemove))
                return exp;
            // The characters act as a set, not a sequence: "-+" strips any run of '-' and '+' from
            // both ends.
            var chars = charsToRemove.ToCharArray();
            return exp.TrimStart(chars).TrimEnd(chars);
        }

        public static string TrimEndChar([CanBeNull] this string exp, string charsToRemove)
        {
            if (string.IsNullOrEmpty(exp))
                return string.Empty;
            if (string.IsNullOrEmpty(charsToRemove))
                return exp;
            return exp.TrimEnd(charsToRemove.ToCharArray());
        }

        public static string TrimEndChar([CanBeNull] this string value, [CanBeNull] char[] charsToRemove)
        {
            if (string.IsNullOrEmpty(value))
                return string.Empty;
            if (charsToRemove == null || charsToRemove.Length == 0)
                return value;
            return value.TrimEnd(charsToRemove);
        }

        public static string TrimEnd([CanBeNull] this string value, [CanBeNull] string toRemove,
            StringComparison comparisonType)
        {
            if (string.IsNullOrEmpty(value))
                return string.Empty;
            if (string.IsNullOrEmpty(toRemove))
                return value;
            // Removes at most one trailing occurrence: "abcabc" with "abc" gives "abc".
            if (value.EndsWith(toRemove, comparisonType))
                return Left(value, value.Length - toRemove.Length);
            return value;
        }

        public static string ReplaceDollarParameters([CanBeNull] this string exp,
            [CanBeNull] params object[] replacements)
        {
            if (string.IsNullOrEmpty(exp) || replacements == null)
                return exp;

            var result = exp;
            // Replaces from the highest index down, so "$10" is replaced before "$1" can consume
            // its first two characters. A null or empty expression is returned unchanged, null
            // included.
            for (var i = replacements.GetLength(0) - 1; i >= 0; i--)
            {
                result = result.Replace("$" + (i + 1).ToString(CultureInfo.InvariantCulture),
                    ConversionHelper.ToString(replacements[i]));
            }

            return result;
        }

        public static string CustomReplace([CanBeNull] this string exp, string replaceText, [CanBeNull] string find)
        {
            if (string.IsNullOrEmpty(exp))
                return exp;
            // A null or empty search text falls back to the token "$&$", so the one-argument
            // overload strips that token.
            find = string.IsNullOrEmpty(find) ? "$&$" : find;
            return exp.Replace(find, replaceText);
        }

        public static string CustomReplace([CanBeNull] this string exp, string replaceText)
        {
            return CustomReplace(exp, replaceText, "$&$");
        }

        public static string CustomReplace([CanBeNull] this string exp)
        {
            return CustomReplace(exp, "");
        }

        public static string CustomReplaceMasked(this string exp, string find, string replace, string maskStart,
            string maskEnd)
        {
            replace = replace ?? string.Empty;
            maskStart = maskStart ?? string.Empty;
            maskEnd = maskEnd ?? string.Empty;
            find = string.IsNullOrEmpty(find) ? "$&$" : find;
            var result = exp;
            var position = 1;

            // Position is 1-based. A character listed in maskStart opens a masked region that runs
            // to the nearest character listed in maskEnd after it. Scanning resumes just past that
            // closing character, so matches inside the region are not replaced.
            while (position <= result.Length - find.Length + 1)
            {
                while (position <= result.Length &&
                       maskStart.IndexOf(result.Substring(position - 1, 1), 0, StringComparison.Ordinal) != -1)
                {
                    var maskEndPosition = 0;
                    for (var i = 1; i <= maskEnd.Length; i++)
                    {
                        // The search starts at 0-based index position, just after the opening
                        // character, so a found index is always at least 1. That lets 0 mean "no
                        // closing character".
                        var found = result.IndexOf(maskEnd.Substring(i - 1, 1), position, StringComparison.Ordinal);
                        if (found != -1 && (maskEndPosition == 0 || found < maskEndPosition))
                            maskEndPosition = found;
                    }

                    // With no closing character, or an empty maskEnd, masking stops and the
                    // opening character is tested against find like any other.
                    if (maskEndPosition == 0)
                        break;

                    position = maskEndPosition + 2;
                }

                if (position <= result.Length - find.Length + 1 &&
                    result.Substring(position - 1, find.Length) == find)
                {
                    result = result.Substring(0, position - 1) + replace + result.Substring(position + find.Length - 1);
                    // Skipping over the inserted text keeps a replacement from being matched
                    // again. Example: "a 'a' a" with find "a", replace "b" and quote masks gives
                    // "b 'a' b".
                    position += replace.Length;
                }
                else
                    position++;
            }

            return result;
        }

        [NotNull]
        public static string FormatDoubleQuoted([CanBeNull] this string s)
        {
            s = s ?? string.Empty;
            var builder = new StringBuilder(s.Length + 2);
            builder.Append("\"");
            // Inner quotes are doubled, so a"b becomes "a""b", and null becomes two quotes.
            builder.Append(s.Replace("\"", "\"\""));
            builder.Append("\"");
            return builder.ToString();
        }

        [ContractAnnotation("null=>null;notnull=>notnull")]
        public static string FormatUnQuoted([CanBeNull] this string s)
        {
            if (string.IsNullOrEmpty(s))
                return s;

            var start = 0;
            var end = s.Length - 1;
            // Strips at most one leading and one trailing quote, then collapses doubled quotes,
            // which reverses FormatDoubleQuoted. A lone quote gives an empty string.
            if (s[start] == '"')
            {
                if (end == 0)
                    return string.Empty;
                start = 1;
            }

            if (s[end] == '"')
                end--;

            return s.Substring(start, end + 1 - start).Replace("\"\"", "\"");
        }

        [NotNull]
        public static string AdjustQuotes([NotNull] this string sDataExpression)
        {
            if (sDataExpression == null)
                throw new ArgumentNullException("sDataExpression");

            var result = sDataExpression;
            // Only strings holding two adjacent single quotes are changed. All single quotes then
            // become double quotes and each doubled pair becomes one single quote, so It''s 'x'
            // turns into It's "x". Double quotes already present in the string take part in the
            // second step.
            if (!result.Contains("''"))
                return result;

            var builder = new StringBuilder(result);
            builder.Replace('\'', '"');
            builder.Replace("\"\"", "'");
            result = builder.ToString();
            return result;
        }

        public static string Base64Encode([NotNull] this string data)
        {
            return Base64Encode(data, Encoding.UTF8);
        }

        public static string Base64Encode([NotNull] this string data, Encoding encoding)
        {
            return Convert.ToBase64String(encoding.GetBytes(data));
        }

        public static string Base64Decode([NotNull] this string data)
        {
            return Base64Decode(data, Encoding.UTF8);
        }

        public static string Base64Decode([NotNull] this string data, Encoding encoding)
        {
            // Decoding uses the given encoding, which should match the one used to encode.
            var bytes = Convert.FromBase64String(data);
            return encoding.GetString(bytes);
        }

        public static bool InStrPattern(this string expression, string pattern, string joker)
        {
            return InStrPatternInternalStandard(expression, pattern, joker);
        }

        public static bool InStrPattern(this string expression, string pattern)
        {
            return InStrPatternInternalStandard(expression, pattern, "*");
        }

        public static bool Contains([NotNull] this string @this, [NotNull] string value,
            StringComparison comparisonType)
        {
            if (@this == null)
                throw new ArgumentNullException("this");
            if (value == null)
                throw new ArgumentNullException("value");
            return @this.IndexOf(value, comparisonType) >= 0;
        }

        public static int Count([NotNull] this string @this, [NotNull] string value, StringComparison comparisonType)
        {
            if (@this == null)
                throw new ArgumentNullException("this");
            if (value == null)
                throw new ArgumentNullException("value");

            var count = 0;
            // The next search starts one past the last match, so overlapping matches count: "aa"
            // occurs twice in "aaa".
            for (var index = @this.IndexOf(value, comparisonType);
                index >= 0;
                index = @this.IndexOf(value, index + 1, comparisonType))
                count++;

            return count;
        }

        [CanBeNull]
        public static string AsNullIfEmpty([CanBeNull] this string @this)
        {
            return !string.IsNullOrEmpty(@this) ? @this : null;
        }

        [CanBeNull]
        public static string AsNullIfEmptyOrWhiteSpace([CanBeNull] this string @this)
        {
            return !string.IsNullOrWhiteSpace(@this) ? @this : null;
        }

        private static bool InStrPatternInternalStandard(string expression, string pattern, string joker)
        {
            if (string.IsNullOrEmpty(expression))
                return false;

            pattern = TrimWhiteSpaceAndAsciiNull(pattern);
            // Matching ignores case through invariant upper-casing, after whitespace and anything
            // from a '\0' are trimmed off the pattern. An empty expression never matches.
            expression = expression.ToUpper(CultureInfo.InvariantCulture);
            pattern = pattern.ToUpper(CultureInfo.InvariantCulture);
            var parts = Expression.Disassemble(pattern, joker, joker);
            var firstPart = parts[0];
            // Only the first part is anchored at the start. Each non-empty part must then appear
            // in order after the previous match, and the last part need not reach the end.
            if (firstPart.Length > 0)
            {
                if (firstPart.Length > expression.Length)
                    return false;
                if (expression.Substring(0, firstPart.Length) != firstPart)
                    return false;
            }

            var searchStart = 0;
            foreach (var part in parts)
            {
                if (part.Length > 0)
                {
                    var index = expression.IndexOf(part, searchStart, StringComparison.Ordinal);
                    if (index == -1)
                        return false;
                    searchStart = index + part.Length;
                }
            }

            return true;
        }
    }
}
