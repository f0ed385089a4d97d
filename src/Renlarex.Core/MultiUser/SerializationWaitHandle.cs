/*
 * Serializes work on a named resource by queueing callers in numbered exclusive semaphore slots.
 * DoAquireLock first takes the lowest free slot (atom "1", "2" and so on). It then waits and moves
 * down one slot at a time until it holds slot 1, disposing each higher slot once the lower one is
 * held. Held semaphores collect in a list until Release or Dispose disposes them. Attempts counts
 * every call to the service, and QueuedPosition records the slot first obtained.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using System.Threading;

namespace Renlarex.Core.MultiUser
{
    public class SerializationWaitHandle : IDisposable
    {
        public SerializationWaitHandle(ISemaphoreService semaphoreService)
            : this(semaphoreService, 100)
        {
        }

        public SerializationWaitHandle(ISemaphoreService semaphoreService, int waitInterval)
        {
            _semaphoreService = semaphoreService;
            // Intervals under 10 milliseconds are raised to 10; the single-argument constructor
            // uses 100.
            if (waitInterval < 10)
            {
                waitInterval = 10;
            }
            _waitInterval = waitInterval;

            _semaphoreList = new List<Semaphore>();
        }

        public static SerializationWaitHandle GetLockedHandle(ISemaphoreService semaphoreService,
            string name)
        {
            var waitHandle = new SerializationWaitHandle(semaphoreService);
            waitHandle.AquireLock(name);
            return waitHandle;
        }

        /// <summary>
        /// Attempts is reset only once, so it totals the calls for all names, while QueuedPosition
        /// reflects only the last name.
        /// </summary>
        public void AquireLock(string[] names)
        {
            Attempts = 0;
            foreach (string name in names)
            {
                DoAquireLock(name);
            }
        }

        public void AquireLock(string name)
        {
            Attempts = 0;
            DoAquireLock(name);
        }

        private void DoAquireLock(string name)
        {
            QueuedPosition = 0;
            Semaphore firstReference;

            // Tries slots without sleeping until one succeeds. With slots 1 and 2 held elsewhere,
            // this stops at slot 3 after three attempts.
            do
            {
                firstReference =
                    _semaphoreService.AquireSemaphore(name, (++QueuedPosition).ToString(CultureInfo.InvariantCulture),
                                                      SemaphoreLockMode.Exclusive);
                Attempts++;
            } while (firstReference.Failed);

            // Continuing that example, it sleeps and retries slot 2 until it succeeds, disposes
            // slot 3, and then does the same for slot 1. Neither loop has a timeout, so the call
            // blocks until slot 1 is obtained. If slot 1 is taken at once, this loop does not run.
            for (int i = QueuedPosition - 1; i > 0; i--)
            {
                while (true)
                {
                    Thread.Sleep(_waitInterval);
                    Semaphore secondReference = _semaphoreService.AquireSemaphore(name, i.ToString(CultureInfo.InvariantCulture),
                        SemaphoreLockMode.Exclusive);
                    Attempts++;
                    if (!secondReference.Failed)
                    {
                        firstReference.Dispose();
                        firstReference = secondReference;
                        break;
                    }
                }
            }

            _semaphoreList.Add(firstReference);
        }

        public int Attempts
        {
            get;
            private set;
        }

        public int QueuedPosition
        {
            get;
            private set;
        }

        public void Release()
        {
            foreach (Semaphore semaphore in _semaphoreList)
            {
                if (semaphore != null)
                {
                    semaphore.Dispose();
                }
            }
            _semaphoreList.Clear();
        }

        ~SerializationWaitHandle()
        {
            Dispose(false);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        [SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly")]
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed) return;
            // Only the managed Dispose path drops the service reference; both paths dispose the
            // held semaphores through Release.
            if(disposing)
            {
                _semaphoreService = null;
            }
            Release();

            _disposed = true;
        }

        private ISemaphoreService _semaphoreService;
        private readonly List<Semaphore> _semaphoreList;
        private bool _disposed;
        private readonly int _waitInterval;
    }
}
