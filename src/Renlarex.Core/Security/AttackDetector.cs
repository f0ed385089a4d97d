/*
 * Counts failed attempts per identifier and reports an identifier as locked once its count reaches
 * a limit, until a waiting time has passed. AttackDetector is the entry point, normally through
 * the shared Current instance. Initialize creates the AttackRegister that holds the counters and
 * turns checking on; failures call SetLock, successes call RemoveLock, and IsLocked is asked
 * before an attempt. While disabled, every public call does nothing or returns false, and all
 * access to the register goes through one static lock object. AttackRegisterItem holds only the
 * count and expiry for one identifier.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Security
{
    public class AttackDetector : IAttackDetector
    {
        #region Private Class Methods

        /// <summary>
        /// Null or empty identifiers are skipped, so callers can pass an optional second identifier
        /// without checking it. A success drops the whole entry, which resets its failure count to
        /// zero.
        /// </summary>
        private void SetLock(string identifier, bool succeeded)
        {
            if (!string.IsNullOrEmpty(identifier))
            {
                if (succeeded)
                {
                    _register.RemoveLock(identifier);
                }
                else
                {
                    _register.SetLock(identifier);
                }
            }
        }

        #endregion

        #region Private Instance Fields

        private bool _enabled;

        private AttackRegister _register;

        /// <summary>
        /// Static, so every AttackDetector instance shares this one lock even though each instance
        /// has its own register.
        /// </summary>
        private static readonly object SyncLock = new object();

        #endregion

        #region Public Static Instance

        public static AttackDetector Current = new AttackDetector();

        #endregion

        #region IAttackDetector Members

        public void SetLock(string lockToken)
        {
            if (!_enabled)
            {
                return;
            }

            lock (SyncLock)
            {
                SetLock(lockToken, false);
            }
        }

        public void Activate(bool isActive)
        {
            _enabled = isActive;
        }

        /// <summary>
        /// Must run before the other calls can do any work, since it creates the register. Calling
        /// it again starts over with an empty register and the new limits.
        /// </summary>
        public void Initialize(int maxRetries, TimeSpan waitInterval)
        {
            _register = new AttackRegister(maxRetries, waitInterval);
            _enabled = true;
        }

        public bool IsLocked(string lockToken1, string lockToken2)
        {
            if (!_enabled)
            {
                return false;
            }

            lock (SyncLock)
            {
                // Calling the one-argument IsLocked, which takes the same lock again, works
                // because C# locks are reentrant on the same thread.
                return IsLocked(lockToken1) || IsLocked(lockToken2);
            }
        }

        public void RemoveLock(string lockToken)
        {
            if (!_enabled)
            {
                return;
            }

            lock (SyncLock)
            {
                SetLock(lockToken, true);
            }
        }

        public void SetLock(string lockToken1, string lockToken2)
        {
            if (!_enabled)
            {
                return;
            }

            lock (SyncLock)
            {
                SetLock(lockToken1, false);
                SetLock(lockToken2, false);
            }
        }

        public void RemoveLock(string lockToken1, string lockToken2)
        {
            if (!_enabled)
            {
                return;
            }

            lock (SyncLock)
            {
                SetLock(lockToken1, true);
                SetLock(lockToken2, true);
            }
        }

        public bool IsLocked(string identifier)
        {
            if (!_enabled)
            {
                return false;
            }

            if (string.IsNullOrEmpty(identifier))
            {
                return false;
            }

            lock (SyncLock)
            {
                return _register.IsLocked(identifier);
            }
        }

        #endregion
    }

    // This class is used as an extra layer to keep the data-container class free from
    // init variable methods
    internal class AttackRegister
    {
        #region Private Instance Fields

        /// <summary>
        /// Keys compare ignoring case, so "Admin" and "admin" share one counter.
        /// </summary>
        private readonly Dictionary<string, AttackRegisterItem> _registry = new Dictionary<string, AttackRegisterItem>(StringComparer.OrdinalIgnoreCase);

        #endregion

        #region Private Readonly Fields

        private readonly int _maxRetries;

        #endregion

        #region Private instance fields

        private TimeSpan _waitInterval;

        #endregion Private instance fields

        #region Public Methods

        public AttackRegister(int maxRetries, TimeSpan waitInterval)
        {
            _maxRetries = maxRetries;
            _waitInterval = waitInterval;
        }

        public bool IsLocked(string identifier)
        {
            if (!_registry.TryGetValue(identifier, out AttackRegisterItem item))
            {
                return false;
            }

            if (item.FailedRetries < _maxRetries)
            {
                return false;
            }

            // An expired lock is removed here and not on a timer, so the count starts from zero
            // again. Example with a limit of 3 and a wait of 5 minutes: the third failure sets
            // expiry to now plus 5 minutes, and a check after that deletes the entry and returns
            // false.
            if (DateTime.Now.Ticks > item.ExpirationTicks)
            {
                RemoveLock(identifier);
                return false;
            }

            return true;
        }

        public void SetLock(string identifier)
        {
            if (!_registry.TryGetValue(identifier, out AttackRegisterItem item))
            {
                item = new AttackRegisterItem();
                _registry.Add(identifier, item);
            }

            item.FailedRetries++;
            // Once the count is at or past the limit, each further failure moves the expiry to a
            // full wait interval from now, so failures during a lock extend it. If no IsLocked
            // call has cleared an expired entry, the next failure finds the count already at the
            // limit and locks again at once.
            if (item.FailedRetries >= _maxRetries)
            {
                item.ExpirationTicks = DateTime.Now.Ticks + _waitInterval.Ticks;
            }
        }

        public void RemoveLock(string identifier)
        {
            _registry.Remove(identifier);
        }

        #endregion Public Methods
    }

    internal class AttackRegisterItem
    {
        #region Public Instance Properties

        public int FailedRetries { get; set; }

        public long ExpirationTicks { get; set; }

        #endregion
    }
}
