/*
 * Turns a layout pattern into a list of handlers, each producing one piece of text for a log
 * entry. Text between tokens becomes literal handlers. Each token of the form
 * %[-][min][.max]name[{parameter}] becomes a handler created by the matching PatternToken,
 * carrying its width settings and parameter. PatternMessageWriter later runs the list in order.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

namespace Renlarex.Core.Diagnostics
{
    public class PatternParser
    {
        public IList<Func<LogInfoProvider, string>> Parse(string pattern, IList<PatternToken> tokenActions)
        {
            List<Func<LogInfoProvider, string>> handlers = new List<Func<LogInfoProvider, string>>();
            // A null pattern is treated as empty and yields an empty list.
            ParseInternal(pattern ?? string.Empty, tokenActions, handlers);
            return handlers;
        }

        private static void ParseInternal(string pattern, IList<PatternToken> tokenActions, ICollection<Func<LogInfoProvider, string>> handlers)
        {
            int start = 0;
            while (start < pattern.Length)
            {
                int tokenStart = pattern.IndexOf('%', start);
                // When there is no further '%', or the '%' is the last character, the rest of the
                // pattern is sent out as literal text, including that final '%'.
                if (tokenStart < 0 || tokenStart == pattern.Length - 1)
                {
                    handlers.Add(PatternToken.CreateLiteralHandler(pattern.Substring(start)));
                    start = pattern.Length;
                }
                else if (pattern[tokenStart + 1] == '%')
                {
                    // For "%%", emits the text up to and including the first '%' and skips the
                    // second, so "50%%" prints "50%".
                    handlers.Add(PatternToken.CreateLiteralHandler(pattern.Substring(start, tokenStart - start + 1)));
                    start = tokenStart + 2;
                }
                else
                {
                    // The text before the token may be empty, as in a pattern that starts with
                    // '%'; an empty literal handler is still added.
                    handlers.Add(PatternToken.CreateLiteralHandler(pattern.Substring(start, tokenStart - start)));
                    start = tokenStart + 1;
                    PatternFormattingInfo formattingInfo = new PatternFormattingInfo();
                    if (start < pattern.Length && pattern[start] == '-')
                    {
                        formattingInfo.LeftAlign = true;
                        start++;
                    }
                    // Digits before '.' build Min and digits after it build Max, so "%-10.20" sets
                    // LeftAlign, Min 10 and Max 20. A '.' with no digits after it leaves Max null.
                    while (start < pattern.Length && Char.IsDigit(pattern[start]))
                    {
                        formattingInfo.Min = (formattingInfo.Min ?? 0) * 10 + 
                            Int32.Parse(pattern[start].ToString(CultureInfo.InvariantCulture), 
                                        NumberFormatInfo.InvariantInfo);
                        start++;
                    }
                    if (start < pattern.Length && pattern[start] == '.')
                    {
                        start++;
                    }
                    while (start < pattern.Length && Char.IsDigit(pattern[start]))
                    {
                        formattingInfo.Max = (formattingInfo.Max ?? 0) * 10 + 
                            Int32.Parse(pattern[start].ToString(CultureInfo.InvariantCulture), 
                                        NumberFormatInfo.InvariantInfo);
                        start++;
                    }
                    int remainingStringLength = pattern.Length - start;
                    int i = 0;
                    // The first entry in tokenActions whose name matches at this position wins,
                    // and the match is case-sensitive. A name that is a prefix of another must
                    // therefore come after it in the list. If no name matches, nothing is added
                    // for the token, its '%' and width text are dropped, and the following text is
                    // read as literal.
                    while (i < tokenActions.Count)
                    {
                        string token = tokenActions[i].Name;
                        if (token.Length <= remainingStringLength && 
                            String.Compare(pattern, start, token, 0, token.Length, false, CultureInfo.InvariantCulture) == 0)
                        {
                            start += token.Length;
                            string parameter = null;
                            if (start < pattern.Length && pattern[start] == '{')
                            {
                                start++;
                                // Without a closing '}', the parameter stays null and the text
                                // after '{' is parsed on as part of the pattern.
                                int paramEnd = pattern.IndexOf('}', start);
                                if (paramEnd >= 0)
                                {
                                    parameter = pattern.Substring(start, paramEnd - start);
                                    start = paramEnd + 1;
                                }
                            }
                            handlers.Add(tokenActions[i].CreateHandler(formattingInfo, parameter));
                            break;
                        }
                        ++i;
                    }
                }
            }
        }
    }
}
