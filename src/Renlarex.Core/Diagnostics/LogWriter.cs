/*
 * Writes TraceEvent entries through one TraceSource, choosing at construction between a plain
 * write and one serialized by a named system mutex. Write goes through the _invokeWrite delegate,
 * and WriteGroup nests entries by changing an indent level that is pushed to the source's
 * listeners only on the next write. If the mutex cannot be taken within five seconds, the entry is
 * still written but raised to Critical. A one-time notice then goes to the event log and to
 * TraceLog.
 */
using System;
using System.Diagnostics;
using System.Threading;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Diagnostics
{
    internal class LogWriter : ILogWriter
    {
        /// <summary>
        /// Every event written by this class carries this same event id.
        /// </summary>
        private const int TraceId = 1;

        /// <summary>
        /// Created lazily by SyncMutex and shared by every synchronized instance in the process;
        /// the Global\ prefix puts the name in the machine-wide namespace, so processes in other
        /// sessions that open it serialize with this one.
        /// </summary>
        private static Mutex _syncMutex;
        /// <summary>
        /// While this monitor is set, synchronized writes skip the mutex wait; the failure notices
        /// below are written inside its scope.
        /// </summary>
        private static SimpleCountMonitor _ignoreLogMutexTemporalyMonitor = new SimpleCountMonitor();

        private int _identLevel;
        /// <summary>
        /// Marks that the listeners still carry an older indent level than _identLevel.
        /// </summary>
        private bool _identLevelModified;
        private readonly Action<TraceEventType, string, object[]> _invokeWrite;
        private readonly object _lockObject = new object();
        private readonly TraceSource _traceSource;
        private const string FailtToLockMessage = "Failed to lock Logging-Mutex. This could cause extreme performance issues and incorrect logfiles of products using Renlarex.Shared.Core Tracing.";
        /// <summary>
        /// Static, so the lock-failure notice is written at most once per process.
        /// </summary>
        private static bool _failedToLockMessageWasWritten;

        public LogWriter(string sourceName) : this(sourceName, SourceLevels.All, false)
        {
        }

        public LogWriter(string sourceName, bool synchronized) : this(sourceName, SourceLevels.All, synchronized)
        {
        }

        public LogWriter(string sourceName, SourceLevels sourceLevels) : this(sourceName, sourceLevels, false)
        {
        }

        public LogWriter(string sourceName, SourceLevels sourceLevels, bool synchronized) : this(new TraceSource(sourceName, sourceLevels), synchronized)
        {
        }

        public LogWriter(TraceSource traceSource) : this(traceSource, false)
        {
        }

        public LogWriter(TraceSource traceSource, bool synchronized)
        {
            _traceSource = traceSource;
            if (synchronized)
            {
                _invokeWrite = InvokeWriteSyncronized;
            }
            else
            {
                _invokeWrite = InvokeWrite;
            }
        }

        public void Close()
        {
            lock (_lockObject)
            {
                if (_traceSource != null)
                {
                    _traceSource.Close();
                }
            }
        }

        public TraceSource CurrentTraceSource
        {
            get { return _traceSource; }
        }

        public bool ShouldTrace(TraceEventType eventType)
        {
            return CurrentTraceSource.Switch.ShouldTrace(eventType);
        }

        private void InvokeWrite(TraceEventType eventType, string message, object[] args)
        {
            AssignIdentLevel();

            // Without arguments the message is passed as is, so braces in it are not treated as
            // format placeholders.
            if (args == null || args.Length == 0)
            {
                _traceSource.TraceEvent(eventType, TraceId, message);
            }
            else
            {
                _traceSource.TraceEvent(eventType, TraceId, message, args);
            }
        }

        private static Mutex SyncMutex
        {
            get { return _syncMutex ?? (_syncMutex = new Mutex(false, @"Global\{DF9935B1-75B4-4CE4-AA42-BB3B63E4089B}")); }
        }

        private void InvokeWriteSyncronized(TraceEventType eventType, string message, object[] args)
        {
            var locked = false;
            try
            {
                if (!_ignoreLogMutexTemporalyMonitor.IsSet)
                {
                    try
                    {
                        // Waits at most five seconds for other writers before giving up on the
                        // lock.
                        locked = SyncMutex.WaitOne(TimeSpan.FromSeconds(5));
                    }
                    catch (AbandonedMutexException)
                    {
                        // The wait still acquired the mutex, so the message is written and the
                        // mutex released below.
                        locked = true;
                    }
                    if (!locked)
                    {
                        // Example: a Warning entry "x" becomes the Critical entry "Failed to lock
                        // Logging-Mutex: Warning: x".
                        message = "Failed to lock Logging-Mutex: " + eventType + ": " + message;
                        eventType = TraceEventType.Critical;
                        using (_ignoreLogMutexTemporalyMonitor.EnterWithUnsafeDisposable())
                        {
                            if (!_failedToLockMessageWasWritten)
                            {
                                _failedToLockMessageWasWritten = true;
                                EventLogLogger.Default.LogCritical(FailtToLockMessage);
                                TraceLog.Logger.LogCritical(FailtToLockMessage);
                            }
                        }                                          
                    }
                }
                // Runs whether or not the mutex was taken, so a lock failure never drops the entry
                // itself.
                InvokeWrite(eventType, message, args);
            }
            catch (AbandonedMutexException)
            {
                // Nothing to do
            }
            finally
            {
                // Releases only when this call owns the mutex, because ReleaseMutex throws when
                // the calling thread does not own it.
                if (locked)
                {
                    SyncMutex.ReleaseMutex();
                }
            }
        }

        public void Write(TraceEventType eventType, string message, params object[] args)
        {
            _invokeWrite(eventType, message, args);
        }

        public void WriteGroup(TraceEventType eventType, string message, bool begin)
        {
            WriteGroup(eventType, message, begin, null);
        }

        public void WriteGroup(TraceEventType eventType, string message, bool begin, params object[] args)
        {
            // Example: a begin call at level 0 writes at 0 and moves to 1, inner entries go out at
            // 1, and the end call drops to 0 before writing, so begin and end lines align.
            if (begin)
            {
                Write(eventType, message, args);
                SetIdentLevel(true);
            }
            else
            {
                SetIdentLevel(false);
                Write(eventType, message, args);
            }
        }

        private void SetIdentLevel(bool begin)
        {
            if (begin)
            {
                _identLevel++;
            }
            else
            {
                _identLevel--;
            }

            _identLevelModified = true;
        }

        private void AssignIdentLevel()
        {
            if (_identLevelModified)
            {
                // Uses the same lock as Close, and the listeners are updated only when the level
                // changed since the last write.
                lock (_lockObject)
                {
                    foreach (TraceListener traceListener in _traceSource.Listeners)
                    {
                        traceListener.IndentLevel = _identLevel;
                    }
                }
                _identLevelModified = false;
            }
        }
    }
}
