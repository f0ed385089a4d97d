using System;
using System.Globalization;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// One lock on name and atom in a mode. A lock held by someone else leaves the semaphore
    /// Failed with the holder's user and station; Retry tries again, Release and Dispose give the
    /// lock back.
    /// </summary>
    public class Semaphore : IDisposable
    {
        private ISemaphoreProvider _semaphoreProvider;
        private readonly string _name;
        private readonly string _atom;
        private readonly SemaphoreLockMode _mode;
        private bool _locked;

        private Semaphore(ISemaphoreProvider semaphoreProvider, string name, string atom, SemaphoreLockMode mode)
        {
            _semaphoreProvider = semaphoreProvider;
            _name = name;
            _atom = atom;
            _mode = mode;
            LockUser = string.Empty;
            LockStation = string.Empty;
        }

        /// <summary>
        /// Tries the lock once and returns the semaphore either way; check Failed.
        /// </summary>
        public static Semaphore AquireSemaphore(ISemaphoreProvider semaphoreProvider, string name, string atom, SemaphoreLockMode mode)
        {
            if (semaphoreProvider == null) throw new ArgumentNullException("semaphoreProvider");

            var semaphore = new Semaphore(semaphoreProvider, name, atom, mode);
            semaphore.Retry();
            return semaphore;
        }

        public string Name
        {
            get { return _name; }
        }

        public string Atom
        {
            get { return _atom; }
        }

        public SemaphoreLockMode Mode
        {
            get { return _mode; }
        }

        public bool Failed { get; private set; }

        public string LockUser { get; private set; }

        public string LockStation { get; private set; }

        public string LockDescription
        {
            get
            {
                if (!Failed) return string.Empty;
                return string.Format(CultureInfo.InvariantCulture, "'{0}' ('{1}') is locked by user '{2}' on station '{3}'.",
                    _name, _atom, LockUser, LockStation);
            }
        }

        /// <summary>
        /// True while this semaphore holds its lock.
        /// </summary>
        public bool Validate()
        {
            return _locked;
        }

        /// <summary>
        /// A held lock is kept and reported as success.
        /// </summary>
        public bool Retry()
        {
            if (_locked) return true;
            if (_semaphoreProvider == null) throw new ObjectDisposedException(GetType().Name);

            _locked = _semaphoreProvider.SetLock(_name, _atom, _mode);
            Failed = !_locked;
            LockUser = Failed ? _semaphoreProvider.LockUser : string.Empty;
            LockStation = Failed ? _semaphoreProvider.LockStation : string.Empty;
            return _locked;
        }

        public void Release()
        {
            if (!_locked) return;

            _semaphoreProvider.ReleaseLock(_name, _atom, _mode);
            _locked = false;
        }

        public void Dispose()
        {
            if (_semaphoreProvider == null) return;

            Release();
            _semaphoreProvider = null;
        }
    }
}
