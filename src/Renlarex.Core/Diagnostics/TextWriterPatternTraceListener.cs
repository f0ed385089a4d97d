/*
 * Sends the trace text that the pattern-formatting base produces to a TextWriter the caller
 * supplies. Every operation does nothing while the writer is null, which happens after Close or
 * when null is assigned through Writer. Assigning a new writer resumes output.
 */
using System;
using System.IO;
using System.Security.Permissions;

namespace Renlarex.Core.Diagnostics
{
    /// <summary>
    /// Writes the pattern-formatted messages to a <see cref="TextWriter"/>.
    /// </summary>
    [HostProtection(SecurityAction.LinkDemand, Synchronization = true)]
    public class TextWriterPatternTraceListener : PatternTraceListener
    {
        private TextWriter _writer;

        public TextWriterPatternTraceListener(TextWriter writer)
        {
            if (writer == null)
                throw new ArgumentNullException("writer");
            _writer = writer;
        }

        public TextWriter Writer
        {
            get { return _writer; }
            set { _writer = value; }
        }

        public override void Write(string message)
        {
            if (_writer != null)
                _writer.Write(message);
        }

        public override void WriteLine(string message)
        {
            if (_writer != null)
                _writer.WriteLine(message);
            // Set after every line, even with no writer attached, so the next write counts as the
            // start of a fresh line.
            NeedIndent = true;
        }

        public override void Flush()
        {
            if (_writer != null)
                _writer.Flush();
        }

        /// <summary>
        /// Close only flushes and detaches. The writer stays open and is still the caller's to
        /// dispose, and later writes are dropped until Writer is set again.
        /// </summary>
        public override void Close()
        {
            if (_writer != null)
                _writer.Flush();
            _writer = null;
        }
    }
}
