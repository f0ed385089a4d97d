/*
 * Groups the semaphores that one unit of work acquires, through either an ISemaphoreService or an
 * ISemaphoreProvider, and reports whether any of them failed. Every acquired semaphore is added to
 * Semaphores even when it failed, so Retry can try all of them again and Release can release them.
 * After a failure check, LockUser, LockStation and LockDescription describe the first failed
 * semaphore. They are reset to empty when nothing has failed or the locks are released.
 */
using System;
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.Core.MultiUser
{
    public class SemaphoreContext : IDisposable
    {
        public SemaphoreContext(ISemaphoreProvider semaphoreProvider)
        {
            _semaphoreProvider = semaphoreProvider;
            Semaphores = new SemaphoreCollection();
        }

        /// <summary>
        /// With this constructor, AquireSemaphore goes through the service. With the other
        /// constructor, the provider is passed to the static Semaphore.AquireSemaphore.
        /// </summary>
        public SemaphoreContext(ISemaphoreService semaphoreService)
        {
            _semaphoreService = semaphoreService;
            Semaphores = new SemaphoreCollection();
        }

        #region Public methods

        /// <summary>
        /// The atom defaults to the empty string, which gives the key "name_".
        /// </summary>
        public bool AquireSemaphore(string name, SemaphoreLockMode mode)
        {
            return AquireSemaphore(name, string.Empty, mode);
        }

        public bool AquireSemaphore(string name, string atom, SemaphoreLockMode mode)
        {
            Semaphore semaphore;
            if (_semaphoreService != null)
            {
                semaphore = _semaphoreService.AquireSemaphore(name, atom, mode);
            }
            else
            {
                semaphore = Semaphore.AquireSemaphore(_semaphoreProvider, name, atom, mode);
            }

            // The semaphore is stored before its result is checked, so a failed one stays in the
            // collection. Acquiring the same name and atom twice makes this Add throw.
            Semaphores.Add(semaphore);

            return (!semaphore.Failed);
        }

        public SemaphoreCollection Semaphores
        {
            get;
            private set;
        }

        public string LockUser
        {
            get;
            private set;
        }

        public string LockStation
        {
            get;
            private set;
        }

        public string LockDescription
        {
            get;
            private set;
        }

        /// <summary>
        /// Clears the lock info, then retries every semaphore without stopping at a failure. Only
        /// the first one that still fails fills the lock info, and the result is false if any of
        /// them failed.
        /// </summary>
        public bool Retry()
        {
            bool returnValue = true;
            ReleaseFailedInfo();
            foreach (Semaphore semaphore in Semaphores)
            {
                if (!semaphore.Retry())
                {
                    if (returnValue)
                    {
                        SetFailedInfo(semaphore);
                        returnValue = false;
                    }
                }
            }
            return (returnValue);
        }

        public void Release()
        {
            foreach (Semaphore semaphore in Semaphores)
            {
                semaphore.Release();
            }
            ReleaseFailedInfo();
        }

        /// <summary>
        /// Reading this property has side effects: it fills the lock info from the first failed
        /// semaphore, or clears it when none has failed.
        /// </summary>
        public bool Failed
        {
            get
            {
                foreach (Semaphore semaphore in Semaphores)
                {
                    if (semaphore.Failed)
                    {
                        //For UI reasons only the first failed info is needed
                        SetFailedInfo(semaphore);
                        return true;
                    }
                }
                ReleaseFailedInfo();
                return false;
            }
        }
        #endregion Public methods

        #region IDisposable Members

        ~SemaphoreContext()
        {
            Dispose(false);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes the collection, which disposes each semaphore, then clears the lock info and
        /// drops both the provider and the service references.
        /// </summary>
        [SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly")]
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed) return;

            Semaphores.Dispose();
            ReleaseFailedInfo();
            _semaphoreProvider = null;
            _semaphoreService = null;

            _disposed = true;
        }

        #endregion IDisposable Members

        #region Private methods

        private void SetFailedInfo(Semaphore semaphore)
        {
            LockUser = semaphore.LockUser;
            LockStation = semaphore.LockStation;
            LockDescription = semaphore.LockDescription;
        }

        private void ReleaseFailedInfo()
        {
            LockUser = string.Empty;
            LockStation = string.Empty;
            LockDescription = string.Empty;
        }
        #endregion Private methods

        #region Private fields

        private ISemaphoreProvider _semaphoreProvider;
        private ISemaphoreService _semaphoreService;
        private bool _disposed;

        #endregion Private fields
    }
}
