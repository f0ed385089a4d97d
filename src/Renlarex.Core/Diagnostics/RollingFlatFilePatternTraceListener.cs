using System.Diagnostics;
using System.IO;
using System.Security.Permissions;
using System;

namespace Renlarex.Core.Diagnostics
{
    /// <summary>
    /// Write "styled" user-defined log entries to a text file.
    /// </summary> 
    /// <remarks>
    /// Extends RollingFlatFileTraceListener to provide a pattern based trace listener
    /// </remarks>
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public class RollingFlatFilePatternTraceListener : RollingFlatFileTraceListener
    {
        private const string PatternAttributeName = "pattern";

        private PatternMessageWriter _patternMessageWriter;
        private string _pattern;
        private bool _patternInitialized;

        private readonly object _lockObject = new object(); 

        /// <summary>
        /// Appended to the three names RollingFlatFileTraceListener reports, so configuration may
        /// carry all four attributes.
        /// </summary>
        private static readonly string[] SupportedAttributes = new string[] {PatternAttributeName};

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class.
        /// </summary>
        public RollingFlatFilePatternTraceListener()
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class with a
        /// <see cref="Stream"/>.
        /// </summary>
        /// <param name="stream">The <see cref="Stream"/> to receive the output.</param>
        public RollingFlatFilePatternTraceListener(Stream stream)
            : base(stream)
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class with a
        /// <see cref="StreamWriter"/>.
        /// </summary>
        /// <param name="writer">The <see cref="StreamWriter"/> to receive the output.</param>
        public RollingFlatFilePatternTraceListener(StreamWriter writer)
            : base(writer)
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class with the
        /// specified name of the file to write to.
        /// </summary>
        /// <param name="fileName">The name of the file to write to.</param>
        public RollingFlatFilePatternTraceListener(string fileName)
            : base(fileName)
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class.
        /// </summary>
        /// <param name="stream">The <see cref="Stream"/> to receive the output.</param>
        /// <param name="name">The name of the trace listener.</param>
        public RollingFlatFilePatternTraceListener(Stream stream, string name)
            : base(stream, name)
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class.
        /// </summary>
        /// <param name="writer">The <see cref="StreamWriter"/> to receive the output.</param>
        /// <param name="name">The name of the trace listener.</param>
        public RollingFlatFilePatternTraceListener(StreamWriter writer, string name)
            : base(writer, name)
        {}

        /// <summary>
        /// Initializes a new instance of the <see cref="RollingFlatFilePatternTraceListener"/> class with the
        /// specified name of the file to write to and the name of the trace listener.
        /// </summary>
        /// <param name="fileName">The name of the file to write to.</param>
        /// <param name="name">The name of the trace listener.</param>
        public RollingFlatFilePatternTraceListener(string fileName, string name)
            : base(fileName, name)
        {}

        /// <summary>
        /// Writes trace information, a data object and event information to the file output.
        /// </summary>
        /// <param name="eventCache">A <see cref="TraceEventCache"/> object that contains the current process ID, thread ID, and stack trace information.</param>
        /// <param name="source">A name used to identify the output, typically the name of the application that generated the trace event.</param>
        /// <param name="eventType">One of the <see cref="TraceEventType"/> values specifying the type of event that has caused the trace.</param>
        /// <param name="id">A numeric identifier for the event.</param>
        /// <param name="data">The trace data to emit.</param>
        public override void TraceData(TraceEventCache eventCache, string source, TraceEventType eventType, int id, params object[] data)
        {
            DoTrace(eventCache, source, eventType, id, null, null, null, data);
        }

        /// <summary>
        /// Writes trace information, a data object and event information to the file output.
        /// </summary>
        /// <param name="eventCache">A <see cref="TraceEventCache"/> object that contains the current process ID, thread ID, and stack trace information.</param>
        /// <param name="source">A name used to identify the output, typically the name of the application that generated the trace event.</param>
        /// <param name="eventType">One of the <see cref="TraceEventType"/> values specifying the type of event that has caused the trace.</param>
        /// <param name="id">A numeric identifier for the event.</param>
        /// <param name="data">The trace data to emit.</param>
        public override void TraceData(TraceEventCache eventCache, string source, TraceEventType eventType, int id, object data)
        {
            DoTrace(eventCache, source, eventType, id, null, null, data, null);
        }

        /// <summary>
        /// Writes an informational message to the file output.
        /// </summary>
        /// <param name="message">A informative message to write.</param>
        /// <param name="eventCache">A <see cref="TraceEventCache"/> object that contains the current process ID, thread ID, and stack trace information.</param>
        /// <param name="source">A name used to identify the output, typically the name of the application that generated the trace event.</param>
        /// <param name="eventType">One of the <see cref="TraceEventType"/> values specifying the type of event that has caused the trace.</param>
        /// <param name="id">A numeric identifier for the event.</param>
        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string message)
        {
            // The message is passed in the format position with null args.
            DoTrace(eventCache, source, eventType, id, message, null, null, null);
        }

        /// <summary>
        /// Writes a formatted message to the file output.
        /// </summary>
        /// <param name="format">A format string that contains zero or more format items, which correspond to objects in the <paramref name="args"/> array.</param>
        /// <param name="eventCache">A <see cref="TraceEventCache"/> object that contains the current process ID, thread ID, and stack trace information.</param>
        /// <param name="source">A name used to identify the output, typically the name of the application that generated the trace event.</param>
        /// <param name="eventType">One of the <see cref="TraceEventType"/> values specifying the type of event that has caused the trace.</param>
        /// <param name="id">A numeric identifier for the event.</param>
        /// <param name="args">An array containing zero or more objects to format.</param>
        public override void TraceEvent(TraceEventCache eventCache, string source, TraceEventType eventType, int id, string format, params object[] args)
        {
            DoTrace(eventCache, source, eventType, id, format, args, null, null);
        }

        private void DoTrace(TraceEventCache cache, string source, TraceEventType eventType, int id, string formatOrMessage, object[] args
            ,object data1, object[] data)
        {

            // With no Filter set, every event is written and can trigger a roll.
            if (Filter == null || Filter.ShouldTrace(cache, source, eventType, id, formatOrMessage, args, data1, data))
            {
                if (data1 != null) formatOrMessage = data1.ToString();
                else if (data != null) formatOrMessage = string.Join(", ", data);
                // The entry is written before the roll check, so the entry that pushes the file
                // past its limit stays in the file that gets archived.
                WriteMessage(new LogInfoProvider(cache, source, eventType, id, formatOrMessage, args, IndentLevel), MessageWriter);
                // Runs only after an entry was written. Filtered-out events never roll, and a
                // time-based roll waits for the first entry written after the roll date has
                // passed.
                RollIfRequired();
            }
        }

        /// <summary>
        /// Writes no indent.
        /// </summary>
        protected override void WriteIndent()
        {}

        /// <summary>
        /// Tokens go out through Write. WriteLine("") then ends the entry with a single line
        /// terminator and sets NeedIndent for the next entry.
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
                    // Built once from Pattern. Later changes to Pattern do not reach an existing
                    // writer.
                    _patternMessageWriter = new PatternMessageWriter(new PatternParser().Parse(Pattern, PatternToken.GetDefined()));
                }

                return _patternMessageWriter;
            }
        }

        /// <summary>
        /// Formatting pattern to use.
        /// </summary>
        /// <seealso cref="PatternFormattingInfo"/>
        /// <seealso cref="PatternToken"/>
        public string Pattern
        {
            get
            {
                // Read lazily because Attributes is filled from configuration only after
                // construction.
                lock (_lockObject)
                {
                    if (!_patternInitialized)
                    {
                        if (Attributes.ContainsKey(PatternAttributeName))
                        {
                            _pattern = Attributes[PatternAttributeName];
                        }
                        _patternInitialized = true;
                    }
                }

                // Null when there is no "pattern" attribute and the setter was never called.
                return _pattern;
            }
            set
            {
                // Null is rejected, but an empty string is accepted.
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
            // The base here returns its three rolling attribute names, so the result has four
            // entries: rollInterval, rollArchivePath, rollType and pattern.
            if (allAttributes == null) return SupportedAttributes;

            int length = allAttributes.Length;
            // Array.Resize copies into a new array, so the base's static array is not modified.
            Array.Resize(ref allAttributes, length + SupportedAttributes.Length);
            for (int index = 0; index < SupportedAttributes.Length; index++)
            {
                allAttributes[length + index] = SupportedAttributes[index]; 
            }
            return allAttributes;
        }
    }
}
