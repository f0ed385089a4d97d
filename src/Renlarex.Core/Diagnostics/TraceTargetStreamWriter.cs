/*
 * Adapts a caller-supplied StreamWriter to the trace target interface, passing writes through and
 * closing the writer on Close.
 */
using System.IO;

namespace Renlarex.Core.Diagnostics
{
    internal class TraceTargetStreamWriter : ITraceTargetWriter
    {
        private StreamWriter _writer;

        public TraceTargetStreamWriter(StreamWriter writer)
        {
            _writer = writer;
        }

        public void Close()
        {
            if (_writer != null)
            {
                _writer.Close();
            }
            _writer = null;
        }

        public void Flush()
        {
            if (_writer != null)
            {
                _writer.Flush();
            }
        }

        public void Write(string message)
        {
            // Unlike Close and Flush, Write and WriteLine do not check for null, so they may be
            // called only before Close.
            _writer.Write(message);
        }

        public void WriteLine(string message)
        {
            _writer.WriteLine(message);
        }
    }
}
