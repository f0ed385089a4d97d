/*
 * Static logging facade over one shared logger. Every level method first asks ShouldTrace for its
 * level and returns early when that level is off, so no string formatting and no delegate call
 * happens for disabled output. Message templates are formatted with the invariant culture. Context
 * overloads pass the context as a second argument to the same logger call. The two timing methods
 * skip this check and hand everything to ILoggerExtension.LogTime.
 */
using JetBrains.Annotations;
using System;
using System.Globalization;
using Renlarex.Core.Logging;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Wrapper für ILoggerExtension.
    /// </summary>
    public class Logger
    {
        /// <summary>
        /// Created once on first use of the class and shared by every method and by LoggerObj.
        /// </summary>
        private static readonly ILogger _logger = LogManager.GetLogger("OfficeLine", "Shared");

        /// <summary>
        /// An instance property returning the static logger, so code in this assembly can reach it
        /// through any Logger instance.
        /// </summary>
        internal ILogger LoggerObj => _logger;

        /// <summary>
        /// Formatting runs only after the level check; LogVerbose("{0} items", 3) logs "3 items",
        /// while "{1}" with one argument makes string.Format throw FormatException.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogVerbose([NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;
            _logger.Verbose(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// The delegate is invoked only when verbose output is enabled, so costly message building
        /// is skipped otherwise.
        /// </summary>
        public static void LogVerbose([NotNull, InstantHandle] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;
            _logger.Verbose(write());
        }

        /// <summary>
        /// The message is passed unformatted, so braces in it need no escaping here.
        /// </summary>
        public static void LogVerboseWithContext([NotNull] string context, [NotNull] string message)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;
            _logger.Verbose(message, context);
        }

        /// <summary>
        /// Formats first, then passes the finished text with the context, the same order as the
        /// other context overloads.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogVerboseWithContext([NotNull] string context, [NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;
            _logger.Verbose(string.Format(CultureInfo.InvariantCulture, message, args), context);
        }

        public static void LogVerboseWithContext([NotNull] string context, [NotNull] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;
            _logger.Verbose(write(), context);
        }

        /// <summary>
        /// Same gate-then-format pattern as the verbose overloads, checked against the Information
        /// level.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogInformation([NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Information))
                return;
            _logger.Information(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        public static void LogInformation([NotNull, InstantHandle] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Information))
                return;
            _logger.Information(write());
        }

        [StringFormatMethod("message")]
        public static void LogWarning([NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;
            _logger.Warning(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Warning-level delegate variant; write runs at most once, and only when warnings are
        /// traced.
        /// </summary>
        public static void LogWarning([NotNull, InstantHandle] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;
            _logger.Warning(write());
        }

        public static void LogWarningWithContext([NotNull] string context, [NotNull] string message)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;
            _logger.Warning(message, context);
        }

        [StringFormatMethod("message")]
        public static void LogWarningWithContext([NotNull] string context, [NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;
            _logger.Warning(string.Format(CultureInfo.InvariantCulture, message, args), context);
        }

        public static void LogWarningWithContext([NotNull] string context, [NotNull] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;
            _logger.Warning(write(), context);
        }

        /// <summary>
        /// Error messages still pass the level check, so a logger configured above Error drops
        /// them.
        /// </summary>
        [StringFormatMethod("message")]
        public static void LogError([NotNull] string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Error))
                return;
            _logger.Error(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        public static void LogError([NotNull, InstantHandle] Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Error))
                return;
            _logger.Error(write());
        }

        /// <summary>
        /// Forwards the measurement name, the start value and the info delegate unchanged; any
        /// level check happens inside ILoggerExtension.LogTime.
        /// </summary>
        public static void LogTime([NotNull] string measurement, long start, [NotNull, InstantHandle] Func<string> getInfo)
        {
            ILoggerExtension.LogTime(_logger, measurement, start, getInfo);
        }

        /// <summary>
        /// Same as the overload above, but also forwards a correlation id.
        /// </summary>
        public static void LogTime([NotNull] string measurement, long start, [NotNull] Func<string> getInfo, [NotNull] string correlationId)
        {
            ILoggerExtension.LogTime(_logger, measurement, start, getInfo, correlationId);
        }
    }
}
