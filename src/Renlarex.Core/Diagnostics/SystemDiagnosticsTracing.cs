/*
 * Static entry point for application tracing that holds one ILogWriter built by LogWriterFactory
 * and routes every Trace* call to it. Each Initialize overload closes the current writer before
 * replacing it, and a null or empty source name falls back to DefaultTraceSource. If no Initialize
 * ran, the Writer property creates an unsynchronized writer for DefaultTraceSource on first use,
 * whereas CurrentTraceSource returns null until some writer exists. Every Trace* method asks the
 * writer's ShouldTrace first, so a disabled level never reaches Write, and overloads taking a
 * Func<string> do not even build the message.
 */
using System;
using Renlarex.Core.Logging;
using System.Diagnostics;

namespace Renlarex.Core.Diagnostics
{
    public static class SystemDiagnosticsTracing
    {
        public const string DefaultTraceSource = "Renlarex.Application";
        /// <summary>
        /// The one writer behind all static calls; it is replaced by each Initialize and created on
        /// demand by Writer.
        /// </summary>
        private static ILogWriter _logWriter;

        /// <summary>
        /// Creates a Default TraceSource and initializes the Logging as configured in App-Config
        /// </summary>
        public static void Initialize(string sourceName)
        {
            Initialize(sourceName, false);
        }

        public static void Initialize(string sourceName, bool synchronized)
        {
            if (string.IsNullOrEmpty(sourceName))
            {
                sourceName = DefaultTraceSource;
            }

            // The previous writer is closed before it is dropped, so its trace source and
            // listeners are not left open.
            if (_logWriter != null)
            {
                _logWriter.Close();
            }
            _logWriter = LogWriterFactory.CreateLogWriter(sourceName, synchronized);
        }

        public static void Initialize(TraceSource traceSource, bool synchronized)
        {
            if (_logWriter != null)
            {
                _logWriter.Close();
            }
            _logWriter = LogWriterFactory.CreateLogWriter(traceSource, synchronized);
        }

        public static TraceSource Initialize(string sourceName, SourceLevels level)
        {
            return Initialize(sourceName, level, false);
        }

        public static TraceSource Initialize(string sourceName, SourceLevels level, bool synchronized)
        {
            // The switch value is the SourceLevels name, e.g. SourceLevels.Warning gives the value
            // "Warning", and this switch replaces the one the source would otherwise get.
            var newTraceSource = new TraceSource(sourceName)
            {
                Switch = new SourceSwitch("ApplicationSwitch", level.ToString())
            };
            // Removes the DefaultTraceListener that a new TraceSource carries, so only listeners
            // added to the returned source receive output.
            newTraceSource.Listeners.Remove("Default");

            if (_logWriter != null)
            {
                _logWriter.Close();
            }
            _logWriter = LogWriterFactory.CreateLogWriter(newTraceSource, synchronized);
            // The new source is returned so the caller can attach its own listeners.
            return newTraceSource;
        }

        internal static ILogWriter Writer
        {
            get
            {
                if (_logWriter == null)
                {
                    // Lazy fallback so tracing works without any Initialize call; it uses the
                    // default source name and no mutex.
                    _logWriter = LogWriterFactory.CreateLogWriter(DefaultTraceSource, false);
                }
                return _logWriter;
            }
        }

        public static TraceSource CurrentTraceSource
        {
            get
            {
                if (_logWriter == null)
                {
                    // Unlike Writer, this getter does not create a writer and reports null before
                    // initialization.
                    return null;
                }
                return _logWriter.CurrentTraceSource;
            }
        }

        public static bool ShouldTrace(TraceEventType traceEventType)
        {
            return Writer.ShouldTrace(traceEventType);
        }

        public static void TraceTime(string name, long microseconds)
        {
            // "-" is passed as the method name when the caller gives none.
            TraceTime(name, microseconds, "-");
        }

        public static void TraceTime(string name, long microseconds, string methodName)
        {
            // Timing entries are written at Verbose level, so they appear only when Verbose is
            // enabled.
            if (Writer.ShouldTrace(TraceEventType.Verbose))
            {
                Writer.Write(TraceEventType.Verbose, LogMessageBuilder.FormatTimeLogMessage(name, microseconds, methodName));
            }
        }

        public static void TraceInformation(Func<string> getMessage)
        {
            // The delegate runs only after the level check passes, so costly messages are never
            // built for a disabled level.
            if (Writer.ShouldTrace(TraceEventType.Information))
            {
                Writer.Write(TraceEventType.Information, getMessage());
            }
        }

        public static void TraceInformation(string message)
        {
            if (Writer.ShouldTrace(TraceEventType.Information))
            {
                Writer.Write(TraceEventType.Information, message);
            }
        }

        public static void TraceInformation(string message, params object[] args)
        {
            if (Writer.ShouldTrace(TraceEventType.Information))
            {
                Writer.Write(TraceEventType.Information, message, args);
            }
        }

        public static void TraceInformationGroup(string message, bool start)
        {
            // Group markers are level-checked as well, so begin and end keep the indent balanced
            // only if ShouldTrace gives the same answer for both calls.
            if (Writer.ShouldTrace(TraceEventType.Information))
            {
                Writer.WriteGroup(TraceEventType.Information, message, start);
            }
        }

        public static void TraceInformationGroup(string message, bool start, params object[] args)
        {
            if (Writer.ShouldTrace(TraceEventType.Information))
            {
                Writer.WriteGroup(TraceEventType.Information, message, start, args);
            }
        }

        public static void TraceError(Func<string> getMessage)
        {
            if (Writer.ShouldTrace(TraceEventType.Error))
            {
                Writer.Write(TraceEventType.Error, getMessage());
            }
        }

        public static void TraceError(string message)
        {
            if (Writer.ShouldTrace(TraceEventType.Error))
            {
                Writer.Write(TraceEventType.Error, message);
            }
        }

        public static void TraceError(string message, params object[] args)
        {
            // Arguments are formatted into the message only when Error is enabled.
            if (Writer.ShouldTrace(TraceEventType.Error))
            {
                Writer.Write(TraceEventType.Error, message, args);
            }
        }

        public static void TraceCritical(string message)
        {
            if (Writer.ShouldTrace(TraceEventType.Critical))
            {
                Writer.Write(TraceEventType.Critical, message);
            }
        }

        public static void TraceCritical(string message, params object[] args)
        {
            // Critical has no Func<string> overload; the message is always built by the caller.
            if (Writer.ShouldTrace(TraceEventType.Critical))
            {
                Writer.Write(TraceEventType.Critical, message, args);
            }
        }

        public static void TraceWarning(Func<string> getMessage)
        {
            if (Writer.ShouldTrace(TraceEventType.Warning))
            {
                Writer.Write(TraceEventType.Warning, getMessage());
            }
        }

        public static void TraceWarning(string message)
        {
            if (Writer.ShouldTrace(TraceEventType.Warning))
            {
                Writer.Write(TraceEventType.Warning, message);
            }
        }

        public static void TraceWarning(string message, params object[] args)
        {
            if (Writer.ShouldTrace(TraceEventType.Warning))
            {
                Writer.Write(TraceEventType.Warning, message, args);
            }
        }

        public static void TraceVerbose(string message)
        {
            if (Writer.ShouldTrace(TraceEventType.Verbose))
            {
                Writer.Write(TraceEventType.Verbose, message);
            }

        }

        public static void TraceVerbose(string message, params object[] args)
        {
            if (Writer.ShouldTrace(TraceEventType.Verbose))
            {
                Writer.Write(TraceEventType.Verbose, message, args);
            }
        }
    }
}
