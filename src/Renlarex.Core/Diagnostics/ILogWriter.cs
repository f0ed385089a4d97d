/*
 * Internal log writer over a TraceSource: formatted writes, grouped begin/end writes, level
 * checks, closing.
 */
using System.Diagnostics;

namespace Renlarex.Core.Diagnostics
{
	internal interface ILogWriter
	{
		void Write(TraceEventType eventType, string message, params object[] args);

		void WriteGroup(TraceEventType eventType, string message, bool begin, params object[] args);

		TraceSource CurrentTraceSource { get; }

		bool ShouldTrace(TraceEventType eventType);

		void Close();
	}
}
