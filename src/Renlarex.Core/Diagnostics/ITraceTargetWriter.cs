/*
 * Declares a text sink for trace output, and a contract for sinks that can be sized, dated and
 * archived.
 */
using System;

namespace Renlarex.Core.Diagnostics
{
	internal interface ITraceTargetWriter
	{
		void Close();

		void Flush();

		void Write(string message);

		void WriteLine(string message);
	}

	internal interface ITraceArchivable
	{
		long CurrentSize { get; }

		DateTime CurrentDate { get; }

		void CreateArchive(string archiveName);
	}
}
