using System;

namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Notification receiver which implements other publishing infrastructures as external notification sender.
    /// </summary>
    public abstract class NotificationReceiver : INotificationReceiver
    {
        protected NotificationReceiver()
        {
            // A new identifier per instance, used by the broker to detach; it can be overwritten
            // through the setter.
            this.Identifier = Guid.NewGuid();
        }

        #region Properties

        /// <summary>
        /// Gets or sets the notification receiver identifier.
        /// </summary>
        public Guid Identifier { get; set; }

        /// <summary>
        /// Gets or sets the on receive action delegate.
        /// </summary>
        public Action<NotificationMessage> OnReceive { get; set; }

        #endregion

        #region Methods

        /// <summary>
        /// Starts the client receiver and also starts publishing incoming notifications to the broker.
        /// </summary>
        public abstract void Start();

        /// <summary>
        /// Stopps the client receiver and also stopps publishing incoming notifications to the broker.
        /// </summary>
        public abstract void Stopp();

        #endregion
    }
}
