/*
 * Maps named pattern tokens to functions that pull one field from a LogInfoProvider and turn it
 * into text, so a parsed pattern can become a chain of per-entry handlers. GetDefined supplies the
 * token table, CreateHandler binds one token to its pattern text and optional formatting info, and
 * CreateLiteralHandler covers fixed text between tokens.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Diagnostics
{
    public class PatternToken
    {
        private readonly Func<LogInfoProvider, object> _getData;
        private readonly Func<object, string, string> _convert;

        /// <summary>
        /// Builds a new list on every call; each long name has a short alias reading the same
        /// field, for example "message" and "m", and only the date tokens use the date-time
        /// converter instead of ToString.
        /// </summary>
        public static IList<PatternToken> GetDefined()
        {
            return new List<PatternToken>
            {
                new PatternToken("appdomainid", item => item.AppDomainId),
                new PatternToken("timestamp", item => item.Timestamp),
                new PatternToken("appdomain", item => item.AppDomainName),
                new PatternToken("message", item => item.Message),
                new PatternToken("machine", item => item.MachineName),
                new PatternToken("utcdate", item => item.UtcDateTime, PatternDateTimeFormatterFactory.Convert()),
                new PatternToken("newline", item => Environment.NewLine),
                new PatternToken("source", item => item.Source),
                new PatternToken("thread", item => item.ThreadId),
                new PatternToken("ident", item => item.Indentation),
                new PatternToken("level", item => item.Severity),
                new PatternToken("date", item => item.DateTime, PatternDateTimeFormatterFactory.Convert()),
                new PatternToken("pid", item => item.ProcessId),
                new PatternToken("A", item => item.AppDomainId),
                new PatternToken("m", item => item.Message),
                new PatternToken("p", item => item.Severity),
                new PatternToken("i", item => item.MachineName),
                new PatternToken("D", item => item.UtcDateTime, PatternDateTimeFormatterFactory.Convert()),
                new PatternToken("a", item => item.AppDomainName),
                new PatternToken("t", item => item.ThreadId),
                new PatternToken("r", item => item.Timestamp),
                new PatternToken("s", item => item.Source),
                new PatternToken("P", item => item.ProcessId),
                new PatternToken("n", item => Environment.NewLine),
                new PatternToken("d", item => item.DateTime, PatternDateTimeFormatterFactory.Convert()),
            };
        }

        /// <summary>
        /// The returned handler ignores the entry and always yields the same literal text.
        /// </summary>
        public static Func<LogInfoProvider, string> CreateLiteralHandler(string literal)
        {
            return item => literal;
        }

        /// <summary>
        /// Without a converter the value is turned into text with ToString and the pattern argument
        /// is ignored.
        /// </summary>
        public PatternToken(string name, Func<LogInfoProvider, object> getData)
        {
            Name = name;
            _getData = getData;
            _convert = (value, pattern) => value.ToString();
        }

        public PatternToken(string name, Func<LogInfoProvider, object> getData, Func<object, string, string> convert)
        {
            Name = name;
            _getData = getData;
            _convert = convert;
        }

        public string Name
        {
            get; set;
        }

        /// <summary>
        /// The pattern string is captured and handed to the converter on every call; formatting
        /// through the formatting factory is added only when formattingInfo is non-null and
        /// IsDefined, otherwise the converted text is returned as is.
        /// </summary>
        public Func<LogInfoProvider, string> CreateHandler(PatternFormattingInfo formattingInfo, string pattern)
        {
            if (formattingInfo != null && formattingInfo.IsDefined)
            {
                return item => PatternFormattingFormatterFactory.Format(_convert(_getData(item), pattern),
                    formattingInfo
                );
            }

            return item => _convert(_getData(item), pattern);
        }
    }
}
