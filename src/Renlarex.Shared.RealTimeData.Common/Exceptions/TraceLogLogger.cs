using System;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    /// <summary>
    /// class enables to write TraceLogs
    /// </summary>
    public static class TraceLogLogger
    {
        /// <summary>
        /// Prefix for the caller location added to warning, error and fatal messages.
        /// </summary>
        private const string Source = "SOURCE: ";

        // Objects for Exception Handling
        private static readonly object _lockObject = new object();

        // Objekte für Logging und Tracing
        private static ILogger _logger;
        /// <summary>
        /// The logger is created on first use.
        /// </summary>
        private static ILogger Logger
        {
            get
            {
                if (_logger == null)
                {
                    _logger = LogManager.GetLogger("RealTimeData", "Common");
                }

                return _logger;
            }
        }

        /// <summary>
        /// Checks if the given level is set in the system configuration
        /// </summary>
        /// <param name="level">given log level</param>
        /// <returns>true if the level has to be considered</returns>
        public static bool ShouldTrace(LoggingLevel level)
        {
            bool retVal = false;

            try
            {
                retVal = true;
            }
            catch
            {
                retVal = true;
            }

            return retVal;
        }

        /// <summary>
        /// Writes a LogEntry for debugging purposes
        /// </summary>
        /// <param name="message">the debug message to write</param>
        public static void Debug(string message)
        {
            // Logging failures are swallowed, so a failing logger never throws into the caller.
            try
            {
                lock (_lockObject)
                {
                    // Debug messages are written at information level.
                    Logger.Information(message);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// writes a logEntry for debugging purposes in a formatstring way
        /// </summary>
        /// <param name="format">format string like in Console.WriteLine()</param>
        /// <param name="args">format arguments like in Console.WriteLine()</param>
        public static void DebugFormat(string format, params object[] args)
        {
            Debug(string.Format(format, args));
        }

        /// <summary>
        /// Writes a LogEntry with information level
        /// </summary>
        /// <param name="message">the information message to write</param>
        public static void Information(string message)
        {
            try
            {
                lock (_lockObject)
                {
                    Logger.Information(message);
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// writes a logEntry with information level in a formatstring way
        /// </summary>
        /// <param name="format">format string like in Console.WriteLine()</param>
        /// <param name="args">format arguments like in Console.WriteLine()</param>
        public static void InformationFormat(string format, params object[] args)
        {
            Information(string.Format(format, args));
        }

        private static void WarningLockLocation(string message)
        {
            try
            {
                lock (_lockObject)
                {

                    // GetFrame(2) skips this method and the public wrapper, so the location shown
                    // is the wrapper's caller. Calling this method through any other depth would
                    // shift the location.
                    Logger.Warning(message + System.Environment.NewLine + Source + new System.Diagnostics.StackTrace(0, true).GetFrame(2).ToString());
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Writes a LogEntry with warning level
        /// </summary>
        /// <param name="message">the warning message to write</param>
        public static void Warning(string message)
        {
            WarningLockLocation(message);
        }

        /// <summary>
        /// writes a logEntry with warning level in a formatstring way
        /// </summary>
        /// <param name="format">format string like in Console.WriteLine()</param>
        /// <param name="args">format arguments like in Console.WriteLine()</param>
        public static void WarningFormat(string format, params object[] args)
        {
            WarningLockLocation(string.Format(format, args));
        }

        /// <summery>
        /// Writes a LogEntry with the given exception for warning purposes
        /// </summery>
        /// <param name="ex">
        /// the exception that occured
        /// </param>
        public static void Warning(Exception ex)
        {
            // A null exception is ignored.
            if (ex == null)
            {
                return;
            }

            try
            {
                lock (_lockObject)
                {
                    Logger.Warning(ex.ToString());
                }
            }
            catch (Exception)
            {
            }
        }

        private static void ErrorLockLocation(string message)
        {
            try
            {
                lock (_lockObject)
                {
                    Logger.Error(message + System.Environment.NewLine + Source + new System.Diagnostics.StackTrace(0, true).GetFrame(2).ToString());
                }
            }
            catch (Exception)
            {
            }
        }

        /// <summary>
        /// Writes a LogEntry with error level
        /// </summary>
        /// <param name="message">the error message to write</param>
        public static void Error(string message)
        {
            ErrorLockLocation(message);
        }

        /// <summary>
        /// writes a logEntry with error level in a formatstring way
        /// </summary>
        /// <param name="format">format string like in Console.WriteLine()</param>
        /// <param name="args">format arguments like in Console.WriteLine()</param>
        public static void ErrorFormat(string format, params object[] args)
        {
            ErrorLockLocation(string.Format(format, args));
        }

        /// <summery>
        /// Writes a LogEntry with the given exception for error purposes
        /// </summery>
        /// <param name="ex">
        /// the exception that occured
        /// </param>
        public static void Error(Exception ex)
        {
            if (ex == null)
            {
                return;
            }

            try
            {
                lock (_lockObject)
                {
                    Logger.Error(ex.ToString());
                }
            }
            catch (Exception)
            {
            }
        }

        private static void FatalLockLocation(string message)
        {
            try
            {
                lock (_lockObject)
                {
                    // Fatal messages are written at error level, with the caller location found
                    // the same way as for warnings.
                    Logger.Error(message + System.Environment.NewLine + Source + new System.Diagnostics.StackTrace(0, true).GetFrame(2).ToString());
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// writes a fatal message with error level
        /// </summary>
        /// <param name="message">error message</param>
        public static void Fatal(string message)
        {
            FatalLockLocation(message);
        }

        /// <summary>
        /// writes a logEntry with fatal level in a formatstring way
        /// </summary>
        /// <param name="format">format string like in Console.WriteLine()</param>
        /// <param name="args">format arguments like in Console.WriteLine()</param>
        public static void FatalFormat(string format, params object[] args)
        {
            FatalLockLocation(string.Format(format, args));
        }

        /// <summery>
        /// Writes a LogEntry with the given exception for error purposes
        /// </summery>
        /// <param name="ex">
        /// the exception that occured
        /// </param>
        public static void Fatal(Exception ex)
        {
            if (ex == null)
            {
                return;
            }

            try
            {
                lock (_lockObject)
                {
                    Logger.Error(ex.ToString());
                }
            }
            catch (Exception)
            {
            }
        }
    }
}
