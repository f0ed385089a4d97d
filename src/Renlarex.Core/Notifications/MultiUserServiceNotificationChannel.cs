using System;
using Renlarex.Core.MultiUser;

// ReSharper disable once CheckNamespace
namespace Renlarex.Core.Notifications
{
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
    public class MultiUserServiceNotificationChannel
    {
        /// <summary>
        /// Flag indicating if class was instanced with an open connection instance
        /// </summary>
        private readonly Boolean _isExternalConnection;
        /// <summary>
        /// Set only when this channel opened an external connection itself, so Close does not close
        /// a connection the caller had opened.
        /// </summary>
        private Boolean _isExternalConnectionInternalOpened;

        /// <summary>
        /// Connection instance if not created because this class got created with an open connection
        /// </summary>
        private MultiUserServiceConnection _connection;

        /// <summary>
        /// Connection paramters if not created because this class got created with an open connection
        /// </summary>
        private MultiUserConnectionParameter _connectionParameters;

        /// <summary>
        /// Usage of external multiuser connection
        /// </summary>
        /// <param name="connection"></param>
        public MultiUserServiceNotificationChannel(MultiUserServiceConnection connection)
        {
            if (connection == null)
            {
                throw new ArgumentNullException("connection");
            }

            _isExternalConnection = true;
            _connection = connection;
        }

        /// <summary>
        /// Usage of internal multiuser connection
        /// </summary>
        /// <param name="connectionParameters"></param>
        public MultiUserServiceNotificationChannel(MultiUserConnectionParameter connectionParameters)
        {
            if (connectionParameters == null)
            {
                throw new ArgumentNullException("connectionParameters");
            }

            _connectionParameters = connectionParameters;
        }

        /// <summary>
        /// Usage of internal multiuser connection
        /// </summary>
        /// <param name="serverName"></param>
        /// <param name="connectionString"></param>
        public MultiUserServiceNotificationChannel(string serverName, string connectionString)
        {
            if (String.IsNullOrEmpty(serverName))
            {
                throw new ArgumentNullException("serverName");
            }

            if (String.IsNullOrEmpty(connectionString))
            {
                throw new ArgumentNullException("connectionString");
            }
 
            // Builds parameters for an internal connection from the connection string; the
            // database name gets a "\\\\" prefix and the user is the local machine name.
            _connectionParameters = new MultiUserConnectionParameter
            {
                ServerName = serverName,
                // ConnectionString
                DatabaseName = "\\\\" + connectionString,
                ClientId = 0,
                MaxStations = 1000,
                ApplicationName = connectionString,
                ApplicationVersion = "1",
                ApplicationLine = 0,
                UserName = Environment.MachineName,
            };
        }

        public MultiUserServiceConnection Open()
        {
            // An external connection is reused and only opened when its state is None; any other
            // state is returned as is.
            if (_isExternalConnection)
            {
                // if externally created connection is not open, open it on demand
                if (_connection.State == MultiUserConnectionState.None)
                {
                    _isExternalConnectionInternalOpened = true;
                    _connection.TryOpen();
                }
            } else
            {
                // Every Open on an internal channel creates a new connection and replaces the
                // previous reference without closing it.
                _connection = new MultiUserServiceConnection();
                _connection.TryOpen(_connectionParameters);
            }

            return _connection;
        }
        
        public void Close()
        {
            if (_connection == null)
            {
                return;
            }

            // Internal connections are always closed; external ones only when this channel opened
            // them.
            Boolean isNotExternalConnetionOrExternalWasInternalOpened = true;
            if (_isExternalConnection)
            {
                isNotExternalConnetionOrExternalWasInternalOpened = _isExternalConnectionInternalOpened;
            }

            if (isNotExternalConnetionOrExternalWasInternalOpened)
            {
                _connection.Close();
            }

            // After Close the parameters are gone, so a channel built from parameters cannot be
            // opened again.
            _connectionParameters = null;
            _connection = null;
        }
    }

}
