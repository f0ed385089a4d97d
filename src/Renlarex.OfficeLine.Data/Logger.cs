using System;
using System.Globalization;
using Renlarex.Core.Logging;

namespace Renlarex.OfficeLine.Data
{
    class Logger
    {
        /// <summary>
        /// All logging in this assembly goes through a single shared logger under the OfficeLine
        /// and Data categories.
        /// </summary>
        private static readonly ILogger _logger = LogManager.GetLogger("OfficeLine", "Data");

        /// <summary>
        /// Logs a Verbose Message
        /// </summary>
        /// <param name="message">Message formatter to use.</param>
        /// <param name="args">Message arguments.</param>
        public static void LogVerbose(string context, string message, params object[] args)
        {
            // The level is checked before formatting so that disabled levels cost no string work.
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.Verbose(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Logs a Verbose Message
        /// </summary>
        /// <param name="write">Function to retrieve the message to be logged when the logging level matches.</param>
        public static void LogVerbose(Func<string> write)
        {
            // The delegate is called only when the level is enabled, so callers can defer
            // expensive message building.
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.Verbose(write());
        }

        /// <summary>
        /// Logs a Verbose Message
        /// </summary>
        /// <param name="write">Function to retrieve the message to be logged when the logging level matches.</param>
        public static void LogVerbose(string context, Func<string> write)
        {
            // This overload passes the context to the logger, unlike the format-string overload,
            // which accepts a context but does not use it.
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.Verbose(write(), context);
        }

        /// <summary>
        /// Logs an Information Message
        /// </summary>
        /// <param name="message">Message formatter to use.</param>
        /// <param name="args">Message arguments.</param>
        public static void LogInformation(string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Information))
                return;

            _logger.Information(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Logs an Information Message
        /// </summary>
        /// <param name="write">Function to retrieve the message to be logged when the logging level matches.</param>
        public static void LogInformation(Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Information))
                return;

            _logger.Information(write());
        }

        /// <summary>
        /// Logs a Warning Message
        /// </summary>
        /// <param name="message">Message formatter to use.</param>
        /// <param name="args">Message arguments.</param>
        public static void LogWarning(string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;

            _logger.Warning(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Logs a Warning Message
        /// </summary>
        /// <param name="write">Function to retrieve the message to be logged when the logging level matches.</param>
        public static void LogWarning(Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Warning))
                return;

            _logger.Warning(write());
        }

        /// <summary>
        /// Logs an Error Message
        /// </summary>
        /// <param name="message">Message formatter to use.</param>
        /// <param name="args">Message arguments.</param>
        public static void LogError(string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Error))
                return;

            _logger.Error(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Logs an Error Message
        /// </summary>
        /// <param name="write">Function to retrieve the message to be logged when the logging level matches.</param>
        public static void LogError(Func<string> write)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Error))
                return;

            _logger.Error(write());
        }

        /// <summary>
        /// Logs a Verbose Message
        /// </summary>
        /// <param name="message">Message formatter to use.</param>
        /// <param name="args">Message arguments.</param>
        public static void LogVerbose(string message, params object[] args)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.Verbose(string.Format(CultureInfo.InvariantCulture, message, args));
        }

        /// <summary>
        /// Measure execution time in Milliseconds (measurement in microsecond are possible)
        /// </summary>
        public static void LogTime(string measurement, long start, Func<string> getInfo)
        {
            // Timing is recorded only at verbose level. The start value is handed through
            // unchanged to the logger, which interprets it.
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.LogTime(measurement, start, getInfo);
        }

        /// <summary>
        /// Measure execution time in Milliseconds (measurement in microsecond are possible)
        /// </summary>
        public static void LogTime(string measurement, long start, Func<string> getInfo, string correlationId)
        {
            if (!_logger.ShouldTrace(LoggingLevel.Verbose))
                return;

            _logger.LogTime(measurement, start, getInfo, correlationId);
        }
    }
}
