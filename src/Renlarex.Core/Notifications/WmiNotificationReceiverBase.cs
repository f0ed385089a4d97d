namespace Renlarex.Core.Notifications
{
    using System;

    /// <summary>
    /// Unified WMI notification receiver implementation.
    /// </summary>
    public abstract class WmiNotificationReceiverBase : NotificationReceiver, IDisposable
    {
        private bool _isStarted;

        /// <summary>
        /// Sends the specified namespace and value.
        /// </summary>
        /// <param name="namespace">The namespace.</param>
        /// <param name="value">The value.</param>
        protected void DoSend(string @namespace, string value)
        {
            // Values sent before Start or after Stopp are dropped.
            if (!this._isStarted)
            {
                return;
            }

            if (OnReceive != null)
            {
                OnReceive(new NotificationMessage(@namespace, value));
            }
        }

        /// <summary>
        /// Starts this instance.
        /// </summary>
        public override void Start()
        {
            _isStarted = true;
        }

        /// <summary>
        /// Stopps this instance.
        /// </summary>
        public override void Stopp()
        {
            _isStarted = false;
        }

        /// <summary>
        /// Dispose
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes the specified disposing.
        /// </summary>
        /// <param name="disposing">if set to <c>true</c> [disposing].</param>
        protected virtual void Dispose(bool disposing)
        {
            // Only stops the receiver; derived classes override to release their own resources and
            // should call this base.
            if (disposing)
            {
                this.Stopp();
            }
        }
    }
}
