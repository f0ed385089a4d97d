using System;

namespace Renlarex.Core.Notifications
{
    using System.Collections.Generic;
    using System.Linq;

    /// <summary>
    /// Notification broker brings together all notification publishers and subscribers.
    /// </summary>
    public class NotificationBroker : IDisposable
    {
        /// <summary>
        /// Both locks are static, so all broker instances share them and serialize against each
        /// other.
        /// </summary>
        private readonly List<INotificationReceiver> _receivers = new List<INotificationReceiver>();
        private readonly List<INotificationSubscription> _subscriptions = new List<INotificationSubscription>();
        private static readonly object ReceiversLock = new object();
        private static readonly object SubscriptionsLock = new object();

        /// <summary>
        /// Starts all attached receivers.
        /// </summary>
        public void Start()
        {
            lock (ReceiversLock)
            {
                foreach (var receiver in _receivers)
                {
                    receiver.Start();
                }
            }
        }

        /// <summary>
        /// Stopps all attached receivers.
        /// </summary>
        public void Stopp()
        {
            lock (ReceiversLock)
            {
                foreach (var receiver in _receivers)
                {
                    receiver.Stopp();
                }
            }
        }

        /// <summary>
        /// Attaches the notification receiver.
        /// </summary>
        /// <param name="notificationReceiver">The notification receiver.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker AttachReceiver(INotificationReceiver notificationReceiver)
        {
            lock (ReceiversLock)
            {
                this._receivers.Add(notificationReceiver);
            }

            // Set outside the lock; the broker becomes the only receiver of this receiver's
            // messages, replacing any earlier handler.
            notificationReceiver.OnReceive = HandleMessage;

            return this;
        }

        /// <summary>
        /// Detaches the notification receiver.
        /// </summary>
        /// <param name="notificationReceiver">The notification receiver.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker DetachReceiver(INotificationReceiver notificationReceiver)
        {
            // Detaches by Identifier, so another receiver sharing that identifier may be removed
            // instead.
            return DetachReceiver(notificationReceiver.Identifier);
        }

        /// <summary>
        /// Detaches the notification receiver.
        /// </summary>
        /// <param name="identifier">The notification receiver identifier.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker DetachReceiver(Guid identifier)
        {
            lock (ReceiversLock)
            {
                var receiver = _receivers.FirstOrDefault(item => item.Identifier == identifier);
                if (receiver != null)
                {
                    // The handler is cleared before removal so a receiver still running no longer
                    // reaches this broker.
                    receiver.OnReceive = null;
                    _receivers.Remove(receiver);
                }
            }

            return this;
        }

        /// <summary>
        /// Attaches the notification subscription.
        /// </summary>
        /// <param name="notificationSubscription">The notification subscription.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker AttachSubscriber(INotificationSubscription notificationSubscription)
        {
            lock (SubscriptionsLock)
            {
                _subscriptions.Add(notificationSubscription);
            }

            return this;
        }

        /// <summary>
        /// Detaches the notification subscription.
        /// </summary>
        /// <param name="notificationSubscription">The notification subscription.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker DetachSubscriber(INotificationSubscription notificationSubscription)
        {
            return DetachSubscriber(notificationSubscription.Identifier);
        }

        /// <summary>
        /// Detaches the notification subscription.
        /// </summary>
        /// <param name="identifier">The notification subscription identifier.</param>
        /// <returns>NotificationBroker</returns>
        public NotificationBroker DetachSubscriber(Guid identifier)
        {
            lock (SubscriptionsLock)
            {
                var subscription = _subscriptions.FirstOrDefault(item => item.Identifier == identifier);
                if (subscription != null)
                {
                    _subscriptions.Remove(subscription);
                }
            }

            return this;
        }

        #region Implementation of IDisposable

        /// <summary>
        /// Releases all resources used by this object.
        /// </summary>
        public void Dispose()
        {
            // Dispose of unmanaged resources. 
            Dispose(true);
            // Suppress finalization. 
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes of all resources used by this object.
        /// </summary>
        /// <param name="disposing">False when being called from finalizer. True otherwise.</param>
        private void Dispose(Boolean disposing)
        {
            if (disposing)
            {
                // Receivers are stopped before their handlers are cleared and they are disposed.
                this.Stopp();

                lock (ReceiversLock)
                {
                    foreach (INotificationReceiver notificationReceiver in this._receivers)
                    {
                        notificationReceiver.OnReceive = null;

                        // Only receivers implementing IDisposable are disposed; the broker
                        // disposes everything attached, including receivers it did not create.
                        IDisposable disposerObject = notificationReceiver as IDisposable;
                        if (disposerObject != null)
                        {
                            disposerObject.Dispose();
                        }
                    }

                    _receivers.Clear();
                }

                lock (SubscriptionsLock)
                {
                    foreach (INotificationSubscription notificationSubscription in this._subscriptions)
                    {
                        IDisposable disposerObject = notificationSubscription as IDisposable;
                        if (disposerObject != null)
                        {
                            disposerObject.Dispose();
                        }
                    }

                    _subscriptions.Clear();
                }
            }
        }

        #endregion

        /// <summary>
        /// Handles the incoming message.
        /// </summary>
        /// <param name="message">The message.</param>
        private void HandleMessage(NotificationMessage message)
        {
            // Iterates over a copy taken under SubscriptionsLock, so subscribers may be attached
            // or detached while a message is handled.
            List<INotificationSubscription> subscriptions;
            lock (SubscriptionsLock)
            {
                subscriptions = _subscriptions.ToList();
            }

            foreach (var subscription in subscriptions)
            {
                // The subscription predicate filters first; the default predicate accepts every
                // message.
                if (subscription.Predicate(message))
                {
                   subscription.Notify(message);
                }
            }
        }
    }
}
