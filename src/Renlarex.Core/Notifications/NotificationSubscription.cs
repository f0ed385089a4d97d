using System;

namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Notification subscription which allows data transfer from broker to suscriber.
    /// </summary>
    public class NotificationSubscription : INotificationSubscription
    {
        #region Fields

        /// <summary>
        /// By default every message matches; setting Predicate to null makes the broker throw on
        /// the next message.
        /// </summary>
        private Func<NotificationMessage, bool> _predicate = message => true;

        #endregion

        public NotificationSubscription()
        {
            // Unique per instance so DetachSubscriber by identifier finds this subscription.
            Identifier = Guid.NewGuid();
        }

        #region INotificationSubscription Members

        public Guid Identifier { get; set; }

        /// <summary>
        /// Gets or sets the subscription predicate delegate checking namespace or message value.
        /// </summary>
        public virtual Func<NotificationMessage, bool> Predicate
        {
            get { return this._predicate; }
            set { this._predicate = value; }
        }

        /// <summary>
        /// Gets or sets the notification delegate.
        /// </summary>
        public Action<NotificationMessage> Notify { get; set; }

        #endregion
    }
}
