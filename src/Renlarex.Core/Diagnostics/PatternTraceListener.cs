/*
 * Turns each trace call into one line of text shaped by a configurable pattern. All four trace
 * overrides route into one filtering step that merges message or data into a single string, wraps
 * it with the cache, source, type, id and indent level in a LogInfoProvider, and passes it to a
 * message writer built once from the pattern. The pattern comes from the "pattern" attribute on
 * first use unless set in code first, and derived classes supply the actual Write and WriteLine
 * output.
 */
using System;
using System.Diagnostics;
using System.Security.Permissions;

namespace Renlarex.Core.Diagnostics
{
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public abstract class PatternTraceListener : TraceListener
    {
        private const string PatternAttributeName = "pattern";

        /// <summary>
        /// Built lazily on the first trace from Pattern and then kept, so changing Pattern
        /// afterwards does not change the output.
        /// </summary>
        private PatternMessageWriter _patternMessageWriter;
        private string _pattern;
        /// <summary>
        /// Marks _pattern as settled, so the attribute is read at most once and a value set in code
        /// is not overwritten by configuration.
        /// </summary>
        private bool _patternInitialized;

        private readonly object _lockObject = new object();

        private static readonly string[] SupportedAttributes = new string[] { PatternAttributeName }; 

        protected PatternTraceListener()
        { }

        protected PatternTraceListener(string name)
            :base(name)
        { }

        public override void TraceData(TraceEventCache eventCache, string source, TraceEventType eventType, int id, params object[] data)
        {
            DoTrace(eventCache, source, eventType, id, null, null, null, data);
        }

        public override void TraceData(TraceEventCache eventCache, string source, TraceEventType eventType, int id, object data)
        {
            DoTrace(eventCache, source, eventType, id, null, null, data, null);
        }

        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string message)
        {
            DoTrace(eventCache, source, eventType, id, message, null, null, null);
        }

        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string format, params object[] args)
        {
            DoTrace(eventCache, source, eventType, id, format, args, null, null);
        }

        private void DoTrace(TraceEventCache cache, string source, TraceEventType eventType, int id, string formatOrMessage, object[] args
            ,object data1, object[] data)
        {

            // With no Filter every event is traced; a single data object becomes its ToString
            // text, and a data array is joined, so {1, "a"} gives "1, a".
            if (Filter == null || Filter.ShouldTrace(cache, source, eventType, id, formatOrMessage, args, data1, data))
            {
                if (data1 != null) formatOrMessage = data1.ToString();
                else if (data != null) formatOrMessage = string.Join(", ", data);
                WriteMessage(new LogInfoProvider(cache, source, eventType, id, formatOrMessage, args, IndentLevel), MessageWriter);
            }
        }

        /// <summary>
        /// Left empty so the base class inserts no indentation; the indent level travels in the
        /// LogInfoProvider instead.
        /// </summary>
        protected override void WriteIndent()
        {}

        /// <summary>
        /// Writes each pattern piece through Write, then WriteLine with an empty string ends the
        /// entry with a line terminator.
        /// </summary>
        protected virtual void WriteMessage(LogInfoProvider info, PatternMessageWriter writer)
        {
            writer.Write(info, Write);
            WriteLine("");
        }

        private PatternMessageWriter MessageWriter
        {
            get
            {
                if (_patternMessageWriter == null)
                {
                    _patternMessageWriter = new PatternMessageWriter(new PatternParser().Parse(Pattern, PatternToken.GetDefined()));
                }

                return _patternMessageWriter;
            }
        }

        public string Pattern
        {
            get
            {
                lock (_lockObject)
                {
                    if (!_patternInitialized)
                    {
                        // When the attribute is absent the pattern stays null.
                        if (Attributes.ContainsKey(PatternAttributeName))
                        {
                            _pattern = Attributes[PatternAttributeName];
                        }
                        _patternInitialized = true;
                    }
                }

                return _pattern;
            }
            set
            {
                if (value == null)
                    throw new ArgumentNullException("value");

                lock(_lockObject)
                {
                    _pattern = value;
                    _patternInitialized = true;
                }
            }
        }

        /// <summary>
        /// Allow the trace listener to add the attributes defined in the attributes array to the list of
        /// attributes supported.
        /// </summary>
        protected override string[] GetSupportedAttributes()
        {
            string[] allAttributes = base.GetSupportedAttributes();
            // A null base list is replaced by this class's own list; otherwise the array is grown
            // and "pattern" appended, so {"x"} becomes {"x", "pattern"}.
            if (allAttributes == null) return SupportedAttributes;

            int length = allAttributes.Length;
            Array.Resize(ref allAttributes, length + SupportedAttributes.Length);
            for (int index = 0; index < SupportedAttributes.Length; index++)
            {
                allAttributes[length + index] = SupportedAttributes[index]; 
            }
            return allAttributes;
        }
    }
}
