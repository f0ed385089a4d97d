using System;

namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Notification subscription which allows data transfer from broker and a notification publisher.
    /// </summary>
    public class NotificationPublishingSubscription : NotificationSubscription
    {
        /// <summary>
        /// A publisher that is itself attached as a receiver to the same broker would feed messages
        /// back in a loop.
        /// </summary>
        private readonly INotificationPublisher _publisher;

        /// <summary>
        /// Initializes a new instance of the <see cref="NotificationPublishingSubscription" /> class.
        /// </summary>
        /// <param name="publisher">The publisher.</param>
        public NotificationPublishingSubscription(INotificationPublisher publisher)
        {
            if (publisher == null)
            {
                throw new ArgumentNullException("publisher");
            }
            
            this._publisher = publisher;
            this.Notify = SendReceivedMessage;
        }

        /// <summary>
        /// Gets or sets a notification message converter function.
        /// </summary>
        public Func<NotificationMessage, NotificationMessage> ConvertMessage { get; set; }

        /// <summary>
        /// Performs the publish.
        /// </summary>
        /// <param name="message">The message.</param>
        protected virtual void DoPublish(NotificationMessage message)
        {
            if (_publisher != null)
            {
                if (ConvertMessage != null)
                {
                    // The converter may return a new message; whatever it returns is published as
                    // is, including null.
                    message = ConvertMessage(message);
                }

                _publisher.Publish(message);
            }
        }

        private void SendReceivedMessage(NotificationMessage message)
        {
            // Predicate is checked here as well as in the broker, so a message passes it twice
            // when delivered through a broker.
            if (this.Predicate(message))
            {
                this.DoPublish(message);
            }
        }
    }
}
