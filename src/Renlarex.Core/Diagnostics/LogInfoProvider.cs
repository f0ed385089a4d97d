/*
 * Carries one trace event's data to the pattern handlers. The constructor fixes the message text,
 * source, event type, id and indent level. Time, process and thread values are read from the
 * TraceEventCache on each property access, and machine and application domain values are read from
 * the running process. Each handler produced by the pattern parser receives the instance for one
 * event and picks the property it prints.
 */
using System;
using System.Diagnostics;
using System.Globalization;
using System.Threading;

namespace Renlarex.Core.Diagnostics
{
    public class LogInfoProvider
    {
        /// <summary>
        /// Null source and message become empty strings, so Source and Message never return null.
        /// </summary>
        public LogInfoProvider(TraceEventCache cache, string source,
            TraceEventType eventType, int id, string message, object[] args, int identLevel)
        {
            _cache = cache;
            _source = source ?? string.Empty;
            _eventType = eventType;
            _id = id;
            _identLevel = identLevel;
            _message = message ?? String.Empty;

            // Formats only when arguments exist, using the invariant culture. With no arguments, a
            // message such as "a {b}" is kept as it is. With arguments, a malformed format item
            // makes string.Format throw here in the constructor.
            if (args != null && args.Length > 0)
            {
                _message = string.Format(CultureInfo.InvariantCulture, _message, args);
            }
        }

        public long Timestamp
        {
            get
            {
                return (_cache.Timestamp);
            }
        }

        public int ProcessId
        {
            get
            {
                return (_cache.ProcessId);
            }
        }

        public int EventId
        {
            get
            {
                return (_id);
            }
        }

        public string ThreadId
        {
            get
            {
                return (_cache.ThreadId);
            }
        }

        /// <summary>
        /// TraceEventCache.DateTime is in UTC; this property converts it to local time, while
        /// UtcDateTime returns it unchanged.
        /// </summary>
        public DateTime DateTime
        {
            get
            {
                return (_cache.DateTime.ToLocalTime());
            }
        }

        public DateTime UtcDateTime
        {
            get
            {
                return (_cache.DateTime);
            }
        }

        public string Message
        {
            get
            {
                return (_message);
            }
        }

        public string Source
        {
            get
            {
                return (_source);
            }
        }

        /// <summary>
        /// Gives two spaces per level, so a level of 3 yields six spaces. A negative level makes
        /// the string constructor throw when this property is read.
        /// </summary>
        public string Indentation
        {
            get
            {
                return (new string(' ', _identLevel * 2));
            }
        }

        /// <summary>
        /// Known event types map to fixed English names; any other value falls back to the enum's
        /// own name text.
        /// </summary>
        public string Severity
        {
            get
            {
                switch (_eventType)
                {
                    case TraceEventType.Critical:
                        return ("Critical");
                    case TraceEventType.Error:
                        return ("Error");
                    case TraceEventType.Warning:
                        return ("Warning");
                    case TraceEventType.Information:
                        return ("Information");
                    case TraceEventType.Verbose:
                        return ("Verbose");
                    case TraceEventType.Start:
                        return ("Start");
                    case TraceEventType.Stop:
                        return ("Stop");
                    case TraceEventType.Suspend:
                        return ("Suspend");
                    case TraceEventType.Resume:
                        return ("Resume");
                    case TraceEventType.Transfer:
                        return ("Transfer");
                    default:
                        return (_eventType.ToString());
                }
            }
        }

        public TraceEventType EventType
        {
            get
            {
                return (_eventType);
            }
        }

        public string MachineName
        {
            get
            {
                return (Environment.MachineName);
            }
        }

        public string AppDomainName
        {
            get
            {
                return (Thread.GetDomain().FriendlyName);
            }
        }

        public int AppDomainId
        {
            get
            {
                return (Thread.GetDomainID());
            }
        }

        private readonly TraceEventCache _cache;
        private readonly string _message;
        private readonly string _source;
        private readonly TraceEventType _eventType;
        private readonly int _id;
        private readonly int _identLevel;
    }
}
