using System;
using System.Globalization;
using System.Net;
using System.Text;
using System.Threading;
using JetBrains.Annotations;

namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Builds a log message.
    /// </summary>
    public static class LogMessageBuilder
    {
        private const string FormatMessageLog = "{0} {1}";
        private const string FormatTimeLog = "Time {0} {1} {2} sec Thread_{3}";

        /// <summary>
        /// Creates a time log message describing a time span of duration.
        /// </summary>
        /// <param name="name">additional name, may be empty</param>
        /// <param name="microseconds">time span to report in microseconds</param>
        /// <param name="methodName">name of the calling method</param>
        /// <returns>formatted time log message</returns>
        [NotNull]
        public static string FormatTimeLogMessage([CanBeNull] string name, long microseconds, [CanBeNull] string methodName)
        {
            if (string.IsNullOrEmpty(methodName))
            {
                methodName = "-";
            }
            // Divides twice by 1000, so the value is in seconds, not milliseconds. Example:
            // 1,234,567 µs gives 1.234567, printed as "1.235".
            double millisecondsF = (microseconds / 1000d) / 1000d; //converts microseconds to milliseconds and then milliseconds to seconds
            // The invariant culture and the "0.000" format always give a dot and three decimals,
            // e.g. "Time load Run 1.235 sec Thread_7".
            return string.Format(CultureInfo.InvariantCulture, FormatTimeLog, name, methodName, millisecondsF.ToString("0.000"), Thread.CurrentThread.ManagedThreadId);
        }

        /// <summary>
        /// Formats a token. It removes the token separator (e.g. quotation marks) from both sides of the token string, replaces the remaining separator chars by a special char and encloses the result in separators.
        /// </summary>
        /// <param name="token">token text in the tracepoint, treated as empty if null</param>
        /// <param name="enclosingChar">enclosing char</param>  
        /// <param name="replacingChar">replacing char</param>           
        /// <returns>formatted token enclosed in the enclosing char</returns>
        [NotNull]
        public static string FormatToken([CanBeNull] string token, char enclosingChar = '"', char replacingChar = '\'')
        {
            token = token ?? string.Empty;
            // Trim removes only enclosing chars at either end; inner ones are swapped. Example:
            // "\"a\"b\"" gives a"b, which becomes a'b, and the result is "a'b" in quotes.
            string result = token.Trim(enclosingChar).Replace(enclosingChar, replacingChar);

            return enclosingChar.ToString() + result + enclosingChar;
        }

        /// <summary>
        /// Formats a log message consisting of two information items.
        /// </summary>
        /// <param name="context">contextual information on message, may be empty string if not available</param>
        /// <param name="data">data information on message, may be empty string if not available</param>
        /// <returns>formatted log message</returns>
        [NotNull]
        public static string FormatMessage([CanBeNull] string context, [CanBeNull] string data)
        {
            // Data is written first and context second, the reverse of the parameter order.
            // Example: FormatMessage("ctx", "x") gives "x" "ctx", each in quotes.
            return String.Format(CultureInfo.InvariantCulture, FormatMessageLog, FormatToken(data), FormatToken(context));
        }

        /// <summary>
        /// Formats a log message consisting of two information items and some arguments used to create the data information.
        /// </summary>
        /// <param name="context">contextual information on message, may be empty string if not available</param>
        /// <param name="data">data information on message, may be empty string if not available</param>
        /// <param name="args">arguments used to format the data information</param>
        /// <returns>formatted log message</returns>
        [NotNull]
        public static string FormatMessage([CanBeNull] string context, [CanBeNull] string data, [CanBeNull] params object[] args)
        {
            data = data ?? string.Empty;
            // With no args, data is not passed to string.Format, so braces in it are kept as
            // written. With args, unmatched braces throw FormatException.
            if (args != null && args.Length > 0)
            {
                data = string.Format(CultureInfo.InvariantCulture, data, args);
            }

            return FormatMessage(context, data);
        }

        /// <summary>
        /// Creates a log message out of the given exception, optionally including the stack trace.
        /// </summary>
        /// <param name="exception">exception to build the message for, null if no exception available</param>
        /// <param name="description">description</param>
        /// <param name="includeStackTrace">flag to specify whether the stack trace of the exception shall be contained in the result message</param>
        /// <returns>log message related to specified exception, may be String.Empty</returns>
        [NotNull]
        public static string CreateExceptionMessage([CanBeNull] Exception exception, [CanBeNull] string description, bool includeStackTrace)
        {
            ExceptionFormattingFlags formattingFlags = ExceptionFormattingFlags.None;
            if (includeStackTrace == true)
            {
                formattingFlags |= ExceptionFormattingFlags.IncludeStackTrace;
            }

            return CreateExceptionMessage(exception, description, formattingFlags);
        }

        /// <summary>
        /// Create a log message out of the given exception, optionally including the stack trace.
        /// </summary>
        /// <param name="exception">exception to build the message for, null if no exception available</param>
        /// <param name="includeStackTrace">flag to specify whether the stack trace of the exception shall be contained in the result message</param>
        /// <returns>log message related to specified exception, may be String.Empty</returns>
        [NotNull]
        public static string CreateExceptionMessage([CanBeNull] Exception exception, bool includeStackTrace)
        {
            return CreateExceptionMessage(exception, string.Empty, includeStackTrace);
        }

        /// <summary>
        /// Create a log message out of the given exception, formatted according to the given flags.
        /// </summary>
        /// <param name="exception">exception to build the message for, null if no exception available</param>
        /// <param name="description">description prepended to the message</param>
        /// <param name="formatFlags">any formatting option</param> 
        /// <returns>log message related to specified exception</returns>
        [NotNull]
        public static string CreateExceptionMessage([CanBeNull] Exception exception, [CanBeNull] string description, ExceptionFormattingFlags formatFlags)
        {
            if (exception == null)
            {
                return string.Empty;
            }

            // A null description gives an empty builder, so no leading space is added before
            // "Fehler:".
            StringBuilder message = new StringBuilder(description);
            AppendExceptionMessage(exception, message, formatFlags);
            // Every newline, including those in stack traces and nested messages, becomes '|', so
            // the message stays on one line.
            message.Replace(Environment.NewLine, "|");  // replace the line feeds with a pipe char
            return message.ToString();
        }

        /// <summary>
        /// Create a log message out of the given exception, formatted according to the given flags.
        /// </summary>
        /// <param name="exception">the exception</param>
        /// <param name="formatFlags">formatting flags</param>
        /// <returns>log exception message</returns> 
        [NotNull]
        public static string CreateExceptionMessage([CanBeNull] Exception exception, ExceptionFormattingFlags formatFlags)
        {
            return CreateExceptionMessage(exception, string.Empty, formatFlags);
        }

        private static void AppendExceptionMessage([CanBeNull] Exception exception, [NotNull] StringBuilder result, ExceptionFormattingFlags formatFlags)
        {
            if (exception == null)
            {
                return;
            }

            // Adds a space only when a description or earlier text is present.
            if (result.Length > 0)
            {
                result.Append(" ");
            }

            result.AppendFormat("Fehler: [{0}] {1}", exception.GetType().Name, exception.Message);
            if (!string.IsNullOrEmpty(exception.Source))
            {
                result.AppendFormat(" Quelle: {0}", exception.Source);
            }
            // Reads the response body only when the flag is set, because reading a stream that
            // cannot seek uses it up.
            if (formatFlags.HasFlag(ExceptionFormattingFlags.IncludeHttpResultContent))
            {
                WebException webException = exception as WebException;
                if (webException != null)
                {
                    // the response stream can safely be read several times only if it supports seeking, otherwise it
                    // can only be read once. the position of the stream will be preserved before reading and restored 
                    AppendWebExceptionResponseContent(webException, result);
                }
            }
            if (formatFlags.HasFlag(ExceptionFormattingFlags.IncludeStackTrace) && !string.IsNullOrEmpty(exception.StackTrace))
            {
                result.AppendFormat(" Detail: {0}", exception.StackTrace);
            }

            // For an AggregateException, InnerExceptions is listed instead of InnerException, and
            // the method returns early so the first inner exception is not written twice.
            AggregateException aggregateException = exception as AggregateException;
            if (aggregateException != null)
            {
                AppendInnerAggregateExceptions(aggregateException, formatFlags, result);
                return;
            }

            if (exception.InnerException != null)
            {
                // Nesting recurses through the public overload, so each inner exception also gets
                // its newlines replaced and sits inside its own braces.
                result.AppendFormat(" {{{0}}}", CreateExceptionMessage(exception.InnerException, formatFlags));
            }
        }

        private static void AppendInnerAggregateExceptions(
            [NotNull] AggregateException aggregateException, 
            ExceptionFormattingFlags formatFlags, 
            [NotNull] StringBuilder result)
        {
            // Output shape: " {{a} {b}}", with each inner exception in braces, separated by one
            // space, inside an outer pair.
            result.Append(" {");
            bool isFirst = true;
            foreach (Exception innerException in aggregateException.InnerExceptions)
            {
                if (isFirst)
                {
                    isFirst = false;
                }
                else
                {
                    result.Append(' ');
                }

                result.AppendFormat("{{{0}}}", CreateExceptionMessage(innerException, formatFlags));
            }

            result.Append('}');
        }

        private static void AppendWebExceptionResponseContent([NotNull] WebException webException, [NotNull] StringBuilder result)
        {
            WebResponse response = webException.Response;
            if (response != null)
            {
                System.IO.Stream responseStream = response.GetResponseStream();
                if (responseStream != null)
                {
                    // -1 marks a stream that cannot seek; its position is not restored and it
                    // cannot be read again.
                    long streamPosition = responseStream.CanSeek == true ? responseStream.Position : -1L;
                    // The StreamReader is not disposed, so the response stream stays open for a
                    // later read.
                    string content = new System.IO.StreamReader(responseStream).ReadToEnd();
                    result.AppendFormat(" HttpContent: {0}", content);
                    if (streamPosition >= 0)
                    {
                        responseStream.Position = streamPosition;
                    }
                }
            }
        }
    }
}
