using System;
using System.Globalization;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Null-tolerant conversions in the manner of Visual Basic: null and DBNull give the type's
    /// empty value (0, false, "", DateTime.MinValue). Text is trimmed and parsed with the current
    /// culture, or the invariant culture where <c>invariant</c> is true; empty or unreadable text
    /// also gives the empty value. True counts as -1, as in Visual Basic and the database.
    /// Whole numbers are rounded half to even (CInt).
    /// </summary>
    public static class ConversionHelper
    {
        /// <summary>
        /// Used by PlainTextToRtf when it gets no font name or a size of 0 or less.
        /// </summary>
        private const string DefaultRtfFontName = "Arial";
        private const int DefaultRtfFontSize = 16;

        /// <summary>
        /// Matches &lt;br&gt; and the closing &lt;/p&gt;, &lt;/div&gt;, &lt;/li&gt;, &lt;/tr&gt;
        /// and &lt;/h1&gt; to &lt;/h6&gt; tags, with or without attributes; \b keeps longer names
        /// such as &lt;/pre&gt; from matching.
        /// </summary>
        private static readonly Regex HtmlBreakRegex = new Regex(@"<\s*(br|/p|/div|/li|/tr|/h[1-6])\b[^>]*>", RegexOptions.IgnoreCase | RegexOptions.Compiled);
        /// <summary>
        /// Removes a whole script, style or head element together with its content; Singleline lets
        /// .*? span lines, and \1 makes the closing tag match the opening name.
        /// </summary>
        private static readonly Regex HtmlDropRegex = new Regex(@"<\s*(script|style|head)\b.*?<\s*/\s*\1\s*>", RegexOptions.IgnoreCase | RegexOptions.Singleline | RegexOptions.Compiled);
        /// <summary>
        /// Any tag still left once scripts and breaks have been handled.
        /// </summary>
        private static readonly Regex HtmlTagRegex = new Regex(@"<[^>]*>", RegexOptions.Compiled);

        #region text

        public static string ToString(object value)
        {
            return ToString(value, false);
        }

        public static string ToString(object value, bool invariant)
        {
            if (IsNull(value))
                return string.Empty;
            // Convert.ToString formats numbers and dates with the chosen culture, e.g. 1.5 gives
            // "1,5" under a German culture.
            return Convert.ToString(value, GetCulture(invariant));
        }

        /// <summary>
        /// Null for null or empty text, the text otherwise.
        /// </summary>
        public static string EmptyStringToNull(string value)
        {
            return string.IsNullOrEmpty(value) ? null : value;
        }

        #endregion

        #region numbers

        public static byte ToByte(object value)
        {
            // Goes through decimal, so Convert rounds half to even (2.5 gives 2, 3.5 gives 4);
            // values outside the target range, such as 300 for a byte, throw OverflowException.
            return Convert.ToByte(ToDecimal(value, false));
        }

        public static short ToInt16(object value)
        {
            return Convert.ToInt16(ToDecimal(value, false));
        }

        public static int ToInt32(object value)
        {
            return Convert.ToInt32(ToDecimal(value, false));
        }

        public static decimal ToDecimal(object value)
        {
            return ToDecimal(value, false);
        }

        public static decimal ToDecimal(object value, bool invariant)
        {
            if (IsNull(value))
                return 0m;
            // Checked before Convert, so true becomes -1 rather than the 1 that Convert would
            // give.
            if (value is bool)
                return (bool)value ? -1m : 0m;
            if (value is FixDigitsNumber)
                return (FixDigitsNumber)value;

            var text = value as string;
            if (text != null)
            {
                decimal result;
                // NumberStyles.Any accepts group separators, currency symbols, parentheses and
                // exponents: under de-DE "1.234,5" gives 1234.5 and "(5)" gives -5; text that
                // fails to parse gives 0.
                return decimal.TryParse(text.Trim(), NumberStyles.Any, GetCulture(invariant), out result) ? result : 0m;
            }
            // Other objects go through Convert, which throws instead of giving 0 when the type has
            // no decimal conversion, e.g. a DateTime.
            return Convert.ToDecimal(value, GetCulture(invariant));
        }

        public static double ToDouble(object value)
        {
            return ToDouble(value, false);
        }

        public static double ToDouble(object value, bool invariant)
        {
            if (IsNull(value))
                return 0d;
            if (value is bool)
                return (bool)value ? -1d : 0d;
            if (value is FixDigitsNumber)
                return (double)(decimal)(FixDigitsNumber)value;

            var text = value as string;
            if (text != null)
            {
                double result;
                return double.TryParse(text.Trim(), NumberStyles.Any, GetCulture(invariant), out result) ? result : 0d;
            }
            return Convert.ToDouble(value, GetCulture(invariant));
        }

        public static float ToSingle(object value)
        {
            return ToSingle(value, false);
        }

        public static float ToSingle(object value, bool invariant)
        {
            // Narrowing cast: doubles beyond the float range become infinity, and precision drops
            // to about 7 digits.
            return (float)ToDouble(value, invariant);
        }

        /// <summary>
        /// The value as a fixed point number (4 decimal places).
        /// </summary>
        public static FixDigitsNumber ToFixDigitsNumber(object value)
        {
            return new FixDigitsNumber(ToDecimal(value, false));
        }

        #endregion

        #region boolean and date

        /// <summary>
        /// Numbers are true when not 0; text is read as a number, or as true/false (also
        /// wahr/falsch); anything else is false.
        /// </summary>
        public static bool ToBoolean(object value)
        {
            if (IsNull(value))
                return false;
            if (value is bool)
                return (bool)value;

            var text = value as string;
            if (text != null)
            {
                text = text.Trim();
                if (text.Length == 0)
                    return false;

                decimal number;
                // Numbers are tried first, so "0" is false and "-1" or "2" is true before any word
                // is checked; under de-DE "0,0" is also false.
                if (decimal.TryParse(text, NumberStyles.Any, CultureInfo.CurrentCulture, out number))
                    return number != 0m;

                bool result;
                // bool.TryParse ignores case, so "TRUE" is accepted; "falsch" and every other word
                // fall through to false.
                if (bool.TryParse(text, out result))
                    return result;

                return string.Equals(text, "wahr", StringComparison.OrdinalIgnoreCase);
            }
            // Other types go through ToDecimal, so 0.4 counts as true and a DateTime throws.
            return ToDecimal(value, false) != 0m;
        }

        /// <summary>
        /// The database form of a boolean: -1 for true, 0 for false.
        /// </summary>
        public static short ToDBBoolean(object value)
        {
            return (short)(ToBoolean(value) ? -1 : 0);
        }

        public static DateTime ToDateTime(object value)
        {
            if (IsNull(value))
                return DateTime.MinValue;
            if (value is DateTime)
                return (DateTime)value;

            var text = value as string;
            if (text != null)
            {
                DateTime result;
                // Parsed with the current culture, so the order of day and month follows it; text
                // that cannot be parsed gives DateTime.MinValue.
                return DateTime.TryParse(text.Trim(), CultureInfo.CurrentCulture, DateTimeStyles.None, out result) ? result : DateTime.MinValue;
            }
            // Numbers throw here, because Convert.ToDateTime has no numeric conversion.
            return Convert.ToDateTime(value, CultureInfo.CurrentCulture);
        }

        #endregion

        #region code pages

        /// <summary>
        /// Text whose characters are OEM (DOS) code page bytes, read as ANSI, back in ANSI form.
        /// </summary>
        public static string OemToAnsi(string value)
        {
            if (string.IsNullOrEmpty(value))
                return value;

            var textInfo = CultureInfo.CurrentCulture.TextInfo;
            // Each character is turned back into its ANSI byte, and those bytes are read again
            // with the culture's OEM code page; characters missing from the ANSI page are replaced
            // in the first step.
            var ansi = Encoding.GetEncoding(textInfo.ANSICodePage);
            var oem = Encoding.GetEncoding(textInfo.OEMCodePage);
            return oem.GetString(ansi.GetBytes(value));
        }

        #endregion

        #region RTF and HTML

        public static string PlainTextToRtf(string text)
        {
            return PlainTextToRtf(text, null, DefaultRtfFontSize);
        }

        /// <summary>
        /// A one-font RTF document holding the text; the size is given in half points (16 = 8 pt).
        /// The document ends with its closing brace, so callers may insert text before it.
        /// </summary>
        public static string PlainTextToRtf(string text, string fontName, int fontSize)
        {
            if (string.IsNullOrEmpty(fontName))
                fontName = DefaultRtfFontName;
            if (fontSize <= 0)
                fontSize = DefaultRtfFontSize;

            var rtf = new StringBuilder();
            // \ansicpg1252 and \deff0 set the code page and make font 0 the default; the font
            // table names that single font.
            rtf.Append(@"{\rtf1\ansi\ansicpg1252\deff0{\fonttbl{\f0\fnil ");
            rtf.Append(MaskForRtf(fontName));
            rtf.Append(@";}}\pard\f0\fs");
            rtf.Append(fontSize.ToString(CultureInfo.InvariantCulture));
            // The space ends the \fs control word, so text starting with digits is not read as
            // part of the size: "\fs16 42" rather than "\fs1642".
            rtf.Append(' ');
            rtf.Append(MaskForRtf(text));
            // Closes the group opened by {\rtf1.
            rtf.Append('}');
            return rtf.ToString();
        }

        /// <summary>
        /// Escapes text for RTF: backslash and braces, line breaks as \par, tabs as \tab, and
        /// characters beyond ASCII as \uN?.
        /// </summary>
        public static string MaskForRtf(string text)
        {
            if (string.IsNullOrEmpty(text))
                return string.Empty;

            var result = new StringBuilder(text.Length + 16);
            for (var i = 0; i < text.Length; i++)
            {
                var c = text[i];
                switch (c)
                {
                    case '\\':
                    case '{':
                    case '}':
                        result.Append('\\').Append(c);
                        break;
                    case '\r':
                        // A \r\n pair is one break: the \n is skipped so that it does not add a
                        // second \par.
                        if (i + 1 < text.Length && text[i + 1] == '\n')
                            i++;
                        // The trailing space ends the control word, so letters that follow are not
                        // taken into its name.
                        result.Append(@"\par ");
                        break;
                    case '\n':
                        result.Append(@"\par ");
                        break;
                    case '\t':
                        result.Append(@"\tab ");
                        break;
                    default:
                        if (c > 127)
                            result.Append(@"\u").Append(((short)c).ToString(CultureInfo.InvariantCulture)).Append('?');
                        else
                            result.Append(c);
                        break;
                }
            }
            return result.ToString();
        }

        /// <summary>
        /// The text of an RTF document: groups of destinations (font table, colours, pictures …)
        /// are dropped, \par and \line become line breaks, \tab a tab, \'hh and \uN characters.
        /// Text that is no RTF comes back unchanged.
        /// </summary>
        public static string RtfToPlainText(string rtf)
        {
            if (string.IsNullOrEmpty(rtf) || !rtf.TrimStart().StartsWith(@"{\rtf", StringComparison.Ordinal))
                return rtf;

            var result = new StringBuilder(rtf.Length);
            var ansi = Encoding.GetEncoding(1252);
            // While this is 0 or more, text is dropped until the } that closes the group at this
            // depth; groups nested inside stay skipped.
            var skipDepth = -1;     // group depth whose content is skipped
            var depth = 0;
            var ucSkip = 1;
            var pendingSkip = 0;

            for (var i = 0; i < rtf.Length; i++)
            {
                var c = rtf[i];
                if (c == '{')
                {
                    depth++;
                    continue;
                }
                if (c == '}')
                {
                    // For {\rtf1{\fonttbl{\f0 Arial;}}Hi}: \fonttbl sets skipDepth to 2, so
                    // "Arial;" at depth 3 is dropped. The } that closes depth 2 resets it, and Hi
                    // is kept.
                    if (depth == skipDepth)
                        skipDepth = -1;
                    depth--;
                    continue;
                }
                if (c == '\\')
                {
                    if (i + 1 >= rtf.Length)
                        break;
                    var next = rtf[i + 1];
                    if (next == '\\' || next == '{' || next == '}')
                    {
                        if (skipDepth < 0) AppendRtfChar(result, next, ref pendingSkip);
                        i++;
                        continue;
                    }
                    if (next == '\'')
                    {
                        // \'hh always spans four characters; its two hex digits are decoded as
                        // Windows-1252, e.g. \'e4 gives ä, and i moves past them even while
                        // skipping.
                        if (i + 3 < rtf.Length && skipDepth < 0)
                        {
                            var hex = rtf.Substring(i + 2, 2);
                            byte b;
                            if (byte.TryParse(hex, NumberStyles.HexNumber, CultureInfo.InvariantCulture, out b))
                                AppendRtfChar(result, ansi.GetString(new[] { b })[0], ref pendingSkip);
                        }
                        i += 3;
                        continue;
                    }
                    if (next == '*')
                    {
                        // \* marks an optional destination, so its whole group is dropped whatever
                        // word follows; an outer skip already running is kept.
                        if (skipDepth < 0) skipDepth = depth;
                        i++;
                        continue;
                    }
                    if (!char.IsLetter(next))
                    {
                        // control symbol such as \~ (non-breaking space) or \- (optional hyphen)
                        if (skipDepth < 0 && next == '~') result.Append(' ');
                        i++;
                        continue;
                    }

                    // A control word is letters, then an optional signed number, then one optional
                    // space that belongs to the word: \fs24 Hello gives the word fs and parameter
                    // 24, and i stops just before H.
                    var start = i + 1;
                    var end = start;
                    while (end < rtf.Length && char.IsLetter(rtf[end])) end++;
                    var word = rtf.Substring(start, end - start);
                    var numberStart = end;
                    if (end < rtf.Length && (rtf[end] == '-' || char.IsDigit(rtf[end]))) end++;
                    while (end < rtf.Length && char.IsDigit(rtf[end])) end++;
                    int parameter;
                    // An empty or sign-only number leaves hasParameter false, as for \par.
                    var hasParameter = int.TryParse(rtf.Substring(numberStart, end - numberStart), NumberStyles.Integer, CultureInfo.InvariantCulture, out parameter);
                    if (end < rtf.Length && rtf[end] == ' ') end++;
                    // The loop's i++ then lands on the first character after the word.
                    i = end - 1;

                    // The word is parsed in full before this check, so skipped groups still move
                    // past their control words.
                    if (skipDepth >= 0)
                        continue;

                    switch (word)
                    {
                        case "par":
                        case "line":
                            result.Append(Environment.NewLine);
                            break;
                        case "tab":
                            result.Append('\t');
                            break;
                        case "uc":
                            if (hasParameter) ucSkip = parameter;
                            break;
                        case "u":
                            if (hasParameter)
                            {
                                result.Append((char)(parameter < 0 ? parameter + 65536 : parameter));
                                // Arms the dropping of the fallback characters that follow.
                                pendingSkip = ucSkip;
                            }
                            break;
                        case "fonttbl":
                        case "colortbl":
                        case "stylesheet":
                        case "info":
                        case "pict":
                        case "header":
                        case "footer":
                        case "listtable":
                        case "listoverridetable":
                            // The current group holds only this destination's data, so its text is
                            // dropped until that group closes.
                            skipDepth = depth;
                            break;
                    }
                    continue;
                }
                // Line breaks in the RTF source carry no text; only \par and \line produce breaks.
                if (c == '\r' || c == '\n')
                    continue;
                if (skipDepth < 0)
                    AppendRtfChar(result, c, ref pendingSkip);
            }

            // the closing \par of a document is no text of its own
            var plain = result.ToString();
            // Only one trailing break is removed, so a document ending in two \par keeps one.
            return plain.EndsWith(Environment.NewLine, StringComparison.Ordinal)
                ? plain.Substring(0, plain.Length - Environment.NewLine.Length)
                : plain;
        }

        private static void AppendRtfChar(StringBuilder result, char c, ref int pendingSkip)
        {
            // characters after \uN stand in for readers without Unicode and are skipped
            if (pendingSkip > 0)
            {
                // Escaped characters and \'hh also count as fallback characters, since they pass
                // through here as well.
                pendingSkip--;
                return;
            }
            result.Append(c);
        }

        /// <summary>
        /// The text of an HTML fragment: scripts and styles dropped, line breaks for br and block
        /// ends, tags removed and entities decoded.
        /// </summary>
        public static string HtmlToPlainText(string html)
        {
            if (string.IsNullOrEmpty(html))
                return html;

            // Scripts, styles and head go first, so their content and inner tags never reach the
            // later steps.
            var text = HtmlDropRegex.Replace(html, string.Empty);
            // HTML does not show source line breaks, so only tags decide where breaks appear.
            text = text.Replace("\r", string.Empty).Replace("\n", string.Empty);
            // "<p>A</p>\n<p>B</p>" has become "<p>A</p><p>B</p>" by now, gets a break after each A
            // and B here, and ends as "A", a break, "B" after tag removal and Trim.
            text = HtmlBreakRegex.Replace(text, Environment.NewLine);
            text = HtmlTagRegex.Replace(text, string.Empty);
            // Entities are decoded after tags are removed, so "&lt;b&gt;" stays as the text "<b>"
            // instead of being stripped as a tag.
            return WebUtility.HtmlDecode(text).Trim();
        }

        public static string HtmlToRtf(string html)
        {
            return PlainTextToRtf(HtmlToPlainText(html));
        }

        #endregion

        private static bool IsNull(object value)
        {
            // DBNull counts as null, so empty database fields convert like missing values.
            return value == null || value is DBNull;
        }

        private static CultureInfo GetCulture(bool invariant)
        {
            return invariant ? CultureInfo.InvariantCulture : CultureInfo.CurrentCulture;
        }
    }
}
