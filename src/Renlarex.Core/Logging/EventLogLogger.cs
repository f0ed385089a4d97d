/*
 * Writes messages to the Windows event log under a configurable source and filters them by
 * severity. Every public level method ends in a Func<string> overload that checks ShouldTrace and
 * then calls WriteLog, so a message callback is evaluated only when the entry will really be
 * written. WriteLog holds a lock shared by all instances and registers the source in the
 * Application log on first use. If that registration fails, writing stays off until EventSource is
 * set to a different value. Critical uses the Error entry type and Verbose uses Information,
 * because EventLogEntryType has no Critical or Verbose member.
 */
using System;
using System.Diagnostics;
using System.Globalization;

namespace Renlarex.Core.Logging
{
    public class EventLogLogger : ILogger
    {
        /// <summary>
        /// Used when the constructor receives null, and also by the getter whenever the backing
        /// field is null.
        /// </summary>
        private const string DefaultEventSource = "Fabrikam";
        private const int DefaultEventId = 99;
        /// <summary>
        /// With this default, ShouldTrace lets through only levels whose enum value is not above
        /// Error's.
        /// </summary>
        private const LoggingLevel DefaultLoggingLevel = LoggingLevel.Error;

        public static EventLogLogger Default = new EventLogLogger();
        /// <summary>
        /// Static, so writes and source registration from every instance are serialized through
        /// this one lock.
        /// </summary>
        private static readonly object _locker = new object();

        /// <summary>
        /// Set only by EnsureInitializedLogger; while false, WriteLog drops entries without
        /// reporting anything.
        /// </summary>
        private bool _canWriteToLog;
        /// <summary>
        /// True once initialization has been attempted, whether or not it succeeded.
        /// </summary>
        private bool _isInitialized;
        private string _eventSource;

        public EventLogLogger()
            : this(DefaultEventSource)
        {
        }

        public EventLogLogger(string eventSource)
        {
            EventSource = eventSource ?? DefaultEventSource;
            LoggingLevel = DefaultLoggingLevel;
        }

        public string EventSource
        {
            get { return _eventSource ?? DefaultEventSource; }
            // Assigning a different source clears _isInitialized, so the next write registers the
            // new source. Assigning the same value keeps the current state, including a failed
            // one.
            set
            {
                if (_isInitialized)
                {
                    _isInitialized = _eventSource == value;
                }

                _eventSource = value;
            }
        }

        public LoggingLevel LoggingLevel { get; set; }

        public void Critical(string message)
        {
            Critical(message, DefaultEventId);
        }

        public void Critical(string message, string context)
        {
            Critical(FormatMessage(message, context));
        }

        public void Critical(string message, int eventId)
        {
            Critical(() => message, eventId);
        }

        public void Critical(Func<string> getMessage)
        {
            Critical(getMessage, DefaultEventId);
        }

        public void Critical(Func<string> getMessage, int eventId)
        {
            // getMessage is passed on unevaluated; WriteLog calls it only after it has confirmed
            // that the log is writable.
            if (ShouldTrace(LoggingLevel.Critical))
            {
                WriteLog(getMessage, EventLogEntryType.Error, eventId);
            }
        }

        public void Error(string message)
        {
            Error(() => message, DefaultEventId);
        }

        public void Error(string message, string context)
        {
            Error(FormatMessage(message, context));
        }

        public void Error(string message, int eventId)
        {
            Error(() => message, eventId);
        }

        public void Error(Func<string> getMessage)
        {
            Error(getMessage, DefaultEventId);
        }

        public void Error(Func<string> getMessage, int eventId)
        {
            if (ShouldTrace(LoggingLevel.Error))
            {
                WriteLog(getMessage, EventLogEntryType.Error, eventId);
            }
        }

        public void Warning(string message)
        {
            Warning(() => message, DefaultEventId);
        }

        public void Warning(string message, string context)
        {
            Warning(FormatMessage(message, context));
        }

        public void Warning(string message, int eventId)
        {
            Warning(() => message, eventId);
        }

        public void Warning(Func<string> getMessage)
        {
            Warning(getMessage, DefaultEventId);
        }

        public void Warning(Func<string> getMessage, int eventId)
        {
            if (ShouldTrace(LoggingLevel.Warning))
            {
                WriteLog(getMessage, EventLogEntryType.Warning, eventId);
            }
        }

        public void Information(string message)
        {
            Information(() => message, DefaultEventId);
        }

        public void Information(string message, string context)
        {
            Information(FormatMessage(message, context));
        }

        public void Information(string message, int eventId)
        {
            Information(() => message, eventId);
        }

        public void Information(Func<string> getMessage)
        {
            Information(getMessage, DefaultEventId);
        }

        public void Information(Func<string> getMessage, int eventId)
        {
            if (ShouldTrace(LoggingLevel.Information))
            {
                WriteLog(getMessage, EventLogEntryType.Information, eventId);
            }
        }

        public void Verbose(string message)
        {
            Verbose(() => message, DefaultEventId);
        }

        public void Verbose(string message, string context)
        {
            Verbose(FormatMessage(message, context));
        }

        public void Verbose(string message, int eventId)
        {
            Verbose(() => message, eventId);
        }

        public void Verbose(Func<string> getMessage)
        {
            Verbose(getMessage, DefaultEventId);
        }

        public void Verbose(Func<string> getMessage, int eventId)
        {
            if (ShouldTrace(LoggingLevel.Verbose))
            {
                WriteLog(getMessage, EventLogEntryType.Information, eventId);
            }
        }

        /// <summary>
        /// None is rejected outright. Any other level passes when its enum value is not above the
        /// configured LoggingLevel, so the order of the enum members decides which levels count as
        /// more severe.
        /// </summary>
        public bool ShouldTrace(LoggingLevel level)
        {
            if (level == LoggingLevel.None)
            {
                return false;
            }

            return level <= LoggingLevel;
        }

        private static string FormatMessage(string message, string context)
        {
            // Example: message "disk full" with context "Backup" becomes "Context: Backup", then
            // CRLF, then "disk full".
            return string.Format(CultureInfo.InvariantCulture, "Context: {0}\r\n{1}", context, message);
        }

        private void WriteLog(Func<string> getMessage, EventLogEntryType type, int eventId)
        {
            // getMessage runs inside the lock, so a slow message factory holds up writers on every
            // instance.
            lock (_locker)
            {
                EnsureInitializedLogger();
                if (_canWriteToLog)
                {
                    EventLog.WriteEntry(EventSource, getMessage(), type, eventId);
                }
            }
        }

        private void EnsureInitializedLogger()
        {
            if (_isInitialized)
            {
                return;
            }

            // Set before the try so that a failure is not retried on every write. It also keeps
            // the Verbose call below from recursing into initialization when it re-enters WriteLog
            // on the same thread through the reentrant lock.
            _isInitialized = true;
            try
            {
                if (!EventLog.SourceExists(EventSource))
                {
                    // Registers the source under the Application log if it is unknown; an
                    // exception from either call ends up in the catch.
                    EventLog.CreateEventSource(EventSource, "Application");
                }
                _canWriteToLog = true;

                // Written only when LoggingLevel admits Verbose; _canWriteToLog is already true at
                // this point, so the entry goes through.
                Verbose("Logger created.");
            }
            catch (Exception)
            {
                // Every exception is swallowed: the logger stays callable, but each later entry is
                // dropped until EventSource changes.
                _canWriteToLog = false;
            }
        }
    }
}
