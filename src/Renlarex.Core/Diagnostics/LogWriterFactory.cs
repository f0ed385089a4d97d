/*
 * Creates log writers. The two CreateLogWriter overloads wrap a source name or an existing
 * TraceSource in a LogWriter, and CreateETWLogWriter picks an implementation from the
 * operating-system checks.
 */
using System;
using System.Diagnostics;
using Renlarex.Core.Diagnostics.ETW;
using Renlarex.Core.SystemUtilities;

namespace Renlarex.Core.Diagnostics
{
    internal static class LogWriterFactory
    {
        public static ILogWriter CreateLogWriter(string sourceName, bool synchronized)
        {
            return (new LogWriter(sourceName, synchronized));
        }

        public static ILogWriter CreateLogWriter(TraceSource traceSource, bool synchronized)
        {
            return (new LogWriter(traceSource, synchronized));
        }

        public static ETW.ILogWriter CreateETWLogWriter()
        {
            // The abVista check runs first, so a system passing both checks gets LogWriterVista. A
            // system passing neither check gets an OperationCanceledException.
            if (OSInfos.abVista())
            {
                return (new LogWriterVista());
            }
            if (OSInfos.abXP())
            {
                return (new LogWriter2000());
            }

            throw (new OperationCanceledException("LogWriter konnte nicht erzeugt werden."));
        }
    }
}
