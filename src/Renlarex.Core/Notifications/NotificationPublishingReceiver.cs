namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Notification publishing receiver allows to publish notifications (passthrough).
    /// </summary>
    public class NotificationPublishingReceiver : NotificationReceiver, INotificationPublisher
    {
        private bool _isStarted;

        #region INotificationPublisher Members

        /// <summary>
        /// Publishes the specified message.
        /// </summary>
        /// <param name="message">The message.</param>
        public void Publish(NotificationMessage message)
        {
            // Messages published while stopped are dropped, not queued.
            if (!_isStarted)
            {
                return;
            }

            if (OnReceive != null)
            {
                OnReceive(message);
            }
        }

        #endregion

        #region INotificationReceiver Members

        /// <summary>
        /// Starts the notification publishing.
        /// </summary>
        public override void Start()
        {
            _isStarted = true;
        }

        /// <summary>
        /// Stopps the notification publishing.
        /// </summary>
        public override void Stopp()
        {
            _isStarted = false;
        }

        #endregion
    }
}
