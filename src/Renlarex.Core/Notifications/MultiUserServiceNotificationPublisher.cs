using System;

namespace Renlarex.Core.Notifications
{
    using MultiUser;

    /// <summary>
    /// Usage:
    /// var channel = new MultiUserServiceNotificationChannel(CrmServer, ConnectionString);
    /// var connection = channel.Open();
    /// var publisher = new MultiUserServiceNotificationPublisher(connection);
    /// broker.AttachPublisher(publisher);
    /// broker.Publish("Namespace1");
    /// broker.Detach(publisher);
    /// channel.Close();
    /// publisher.Close();
    /// publisher.Dispose();
    /// </summary>
    public class MultiUserServiceNotificationPublisher : INotificationPublisher, IDisposable
    {
        /// <summary>
        /// Used only when no connection is set; it receives the namespace of each published
        /// message.
        /// </summary>
        private Action<String> _trigger;

        private MultiUserServiceNotificationChannel _channel;
        /// <summary>
        /// Connection instance if not created because this class got created with an open connection
        /// </summary>
        private MultiUserServiceConnection _connection;

        public MultiUserServiceNotificationPublisher(MultiUserServiceNotificationChannel channel)
        {
            if (channel == null)
            {
                throw new ArgumentNullException("channel");
            }

            _channel = channel;
            // The connection comes from the channel, so Close delegates to the channel and its
            // ownership rules.
            _connection = _channel.Open();
        }

        public MultiUserServiceNotificationPublisher(MultiUserServiceConnection connection)
        {
            if (connection == null)
            {
                throw new ArgumentNullException("connection");
            }

            _connection = connection;
        }

        public MultiUserServiceNotificationPublisher(Action<String> trigger)
        {
            _trigger = trigger;
        }

        public void Publish(String notification)
        {
            Publish(new NotificationMessage(notification));
        }

        /// <summary>
        /// When true, each publish subscribes to its own namespace around the trigger so the
        /// triggered state is read and released again.
        /// </summary>
        public Boolean TriggerOnPublish { get; set; }

        public void Publish(NotificationMessage message)
        {
            if (_connection != null)
            {
                // Identifier stays 0 when TriggerOnPublish is false and is then never used.
                Int32 identifier = 0;
                if (TriggerOnPublish)
                {
                    identifier = _connection.Subscribe(message.Namespace);
                }

                // With no connection and no trigger delegate, publishing does nothing.
                _connection.Trigger(message.Namespace);
                // dummy get
                if (TriggerOnPublish)
                {
                    _connection.IsTriggered(identifier);
                    _connection.Unsubscribe(identifier);
                }
            } else if (_trigger != null)
            {
                _trigger.Invoke(message.Namespace);
            }
        }

        public void Close()
        {
            if (_channel != null)
            {
                _channel.Close();
            } else if (_connection != null)
            {
                // A connection passed in directly is closed only while in the ConnectedImClient
                // state.
                if (_connection.State == MultiUserConnectionState.ConnectedImClient) // still open?
                {
                    _connection.Close();
                }
            }

            _trigger = null;
            _channel = null;
            _connection = null;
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
            // Called from Dispose only with true; the false path does nothing so no connection is
            // touched during finalization.
            if (!disposing)
            {
                return;
            }

            Close();
        }

        #endregion
    }
}
