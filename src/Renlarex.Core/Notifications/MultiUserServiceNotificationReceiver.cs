/*
 * Polls a multi-user service connection for the namespaces it has subscribed and passes each
 * triggered one on as a NotificationMessage through OnReceive, which a broker sets when the
 * receiver is attached. The connection comes either from a channel, which opens it, or straight
 * from the caller. RegisterNotification subscribes names on that connection, and Start runs a
 * timer whose ticks call OnTimer to check every stored identifier. Dispose stops the timer, closes
 * the channel or the connection, and drops all registrations.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Tools;

// ReSharper disable once CheckNamespace
namespace Renlarex.Core.Notifications
{
    /// <summary>
    /// Usage:
    /// var channel = new MultiUserServiceNotificationChannel(CrmServer, ConnectionString);
    /// var connection = channel.Open();
    /// var receiver = new MultiUserServiceNotificationReceiver(connection);
    /// broker.AttachReceiver(receiver);
    /// receiver.RegisterNotification("Namespace1");
    /// broker.Detach(receiver);
    /// channel.Close();
    /// receiver.Close();
    /// receiver.Dispose();
    /// </summary>
    public class MultiUserServiceNotificationReceiver : NotificationReceiver, IDisposable
    {
        /// <summary>
        /// Pairs a namespace with the identifier that Subscribe returned for it, so a trigger found
        /// while polling can be mapped back to its name.
        /// </summary>
        private class RegisteredNotification
        {
            public String Namespace { get; set; }

            public Int32 Identifier { get; set; }
        }

        /// <summary>
        /// Init collection with registered notifications
        /// </summary>
        private readonly List<RegisteredNotification> _notifications = new List<RegisteredNotification>();

        /// <summary>
        /// Interval between OnTimer runs; the single-argument constructors pass one minute.
        /// </summary>
        private readonly TimeSpan _pollingTime;

        private MultiUserServiceNotificationChannel _channel;
        /// <summary>
        /// Connection instance if not created because this class got created with an open connection
        /// </summary>
        private MultiUserServiceConnection _connection;

        private ExpirationPollTimer _pollTimer;

        public MultiUserServiceNotificationReceiver(MultiUserServiceNotificationChannel channel)
            : this(channel, TimeSpan.FromMinutes(1))
        {
        }

        public MultiUserServiceNotificationReceiver(MultiUserServiceConnection connection)
            : this(connection, TimeSpan.FromMinutes(1))
        {
        }

        public MultiUserServiceNotificationReceiver(MultiUserServiceNotificationChannel channel, TimeSpan pollingTime)
        {
            if (channel == null)
            {
                throw new ArgumentNullException("channel");
            }

            _pollingTime = pollingTime;
            _channel = channel;
            // The channel decides how the connection is opened; an external connection is opened
            // only if its state is None.
            _connection = _channel.Open();
        }

        public MultiUserServiceNotificationReceiver(MultiUserServiceConnection connection, TimeSpan pollingTime)
        {
            if (connection == null)
            {
                throw new ArgumentNullException("connection");
            }

            _pollingTime = pollingTime;
            _connection = connection;
        }

        /// <summary>
        /// Subscribes at once, so the connection must be set, which it no longer is after Dispose.
        /// A name registered twice gets two entries and is checked twice per tick. Returns this so
        /// calls can be chained.
        /// </summary>
        public MultiUserServiceNotificationReceiver RegisterNotification(String name)
        {
            var notification = new RegisteredNotification
            {
                Namespace = name,
                Identifier = _connection.Subscribe(name)
            };
            _notifications.Add(notification);
            return this;
        }

        /// <summary>
        /// The timer is built on the first call and reused; calling Start while it is already
        /// enabled changes nothing.
        /// </summary>
        public override void Start()
        {
            if (_pollTimer == null)
            {
                _pollTimer = new ExpirationPollTimer(_pollingTime, OnTimer);
            }

            if (!_pollTimer.Enabled)
            {
                _pollTimer.StartPolling();
            }
        }

        /// <summary>
        /// Does nothing before Start or when already stopped.
        /// </summary>
        public override void Stopp()
        {
            if ((_pollTimer != null) && (_pollTimer.Enabled))
            {
                _pollTimer.StopPolling();
            }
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
            if (!disposing)
            {
                return;
            }

            // Polling is stopped first, since OnTimer reads _connection, which is set to null
            // below.
            Stopp();
            _pollTimer = null;

            // The channel closes the connection only if it created or opened it; a connection
            // given directly is closed here while its state is still ConnectedImClient.
            if (_channel != null)
            {
                _channel.Close();
            }
            else if (_connection != null)
            {
                if (_connection.State == MultiUserConnectionState.ConnectedImClient) // still open?
                {
                    _connection.Close();
                }
            }

            _channel = null;
            _connection = null;

            _notifications.Clear();
        }

        #endregion

        /// <summary>
        /// Runs on each timer tick; each triggered namespace is sent with only Namespace set, and
        /// Value stays null.
        /// </summary>
        private void OnTimer()
        {
            foreach (var notification in _notifications)
            {
                if (_connection.IsTriggered(notification.Identifier))
                {
                    // Without an attached handler nothing is forwarded for this tick.
                    if (OnReceive != null)
                    {
                        OnReceive(new NotificationMessage(notification.Namespace));
                    }
                }
            }
        }
    }
}
