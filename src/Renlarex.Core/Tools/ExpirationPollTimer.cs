/*
 * Runs an action on thread-pool timer ticks and skips a tick while an earlier call is still
 * running. StartPolling and StopPolling create and dispose the one timer under _lock, so a
 * repeated call does nothing.
 */
using System;
using System.Threading;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Calls an action each time the polling interval has expired, from a thread-pool thread.
    /// A call that is still running when the next interval expires is not started twice.
    /// </summary>
    public sealed class ExpirationPollTimer : IDisposable
    {
        private readonly TimeSpan _interval;
        private readonly Action _action;
        private readonly object _lock = new object();
        private Timer _timer;
        /// <summary>
        /// Set to 1 while the action runs and to 0 otherwise, changed only through Interlocked.
        /// </summary>
        private int _running;

        public ExpirationPollTimer(TimeSpan interval, Action action)
        {
            if (action == null)
                throw new ArgumentNullException("action");
            _interval = interval;
            _action = action;
        }

        public bool Enabled
        {
            get { lock (_lock) return _timer != null; }
        }

        public void StartPolling()
        {
            lock (_lock)
            {
                if (_timer == null)
                    _timer = new Timer(OnElapsed, null, _interval, _interval);
            }
        }

        public void StopPolling()
        {
            lock (_lock)
            {
                if (_timer != null)
                {
                    _timer.Dispose();
                    _timer = null;
                }
            }
        }

        public void Dispose()
        {
            StopPolling();
        }

        private void OnElapsed(object state)
        {
            // Exchange returns the old flag, so only a tick that saw 0 runs the action; an
            // overlapping tick returns and is not queued.
            if (Interlocked.Exchange(ref _running, 1) == 1)
                return;
            try
            {
                _action();
            }
            finally
            {
                // In finally so an exception from the action cannot leave the flag at 1 and block
                // every later tick.
                Interlocked.Exchange(ref _running, 0);
            }
        }
    }
}
