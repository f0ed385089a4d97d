/*
 * Manages one multi-user session: a main client connection plus extra validation connections, all
 * opened from one configuration provider. TryOpen clears old errors, closes everything, opens the
 * main client, then opens each validation connection. If any open fails, it records the error in
 * the shared ApplicationStateInfo and closes all again, so the context ends either fully connected
 * or not connected. Open turns a failed TryOpen into a MultiUserException. The semaphore and
 * notification members pass straight to the client. Dispose drops this connection's notifications
 * from NotificationHandler.Current before it disposes the client and the validation connections.
 */
using Renlarex.Core.MultiUser;
using Renlarex.OfficeLine.Shared;
using System;
using System.Collections.Generic;
using System.Linq;
using Properties = Renlarex.OfficeLine.Shared.Properties;

namespace Renlarex.MultiUser.OfficeLine
{
    /// <summary>
    /// Implements ISemaphoreService and INotificationService by forwarding to the single
    /// MultiUserClient it creates, so semaphores and notifications always go through the main
    /// connection.
    /// </summary>
    public class MultiUserContext : IMultiUserContext, ISemaphoreService, INotificationService, IDisposable
    {
        #region Constants
        /// <summary>
        /// MultiUser error codes
        /// </summary>
        public const int MultiUserMaxClientsExceededError = 1022;
        public const int MultiUserComputerNameNotDetectableError = 1023;
        public const int MultiUserInvalidFileNameError = 1024;
        public const int MultiUserConnectionFailedError = 1025;
        public const int MultiUserInvalidCustomerIdError = 1028;
        public const int MutliUserMixedLinesError = 1029;
        /// <summary>
        /// Besides unknown connection states, Open also uses this code when TryOpen failed without
        /// recording any error.
        /// </summary>
        public const int MultiUserUnknownErrorFormat = 1030;
        #endregion Constants

        #region Fields
        /// <summary>
        /// Configuration provider, MultiUserclient and additional connections
        /// </summary>
        readonly IMultiUserContextConfigurationProvider _configurationProvider;
        /// <summary>
        /// Holds only validation connections that opened successfully; Close and Dispose empty it.
        /// </summary>
        readonly List<MultiUserServiceConnection> _additionalConnections;

        readonly MultiUserClient _multiUserClient;

        /// <summary>
        /// Set to true only at the end of a TryOpen where every connection opened; Close and
        /// Dispose reset it.
        /// </summary>
        Boolean _isConnected;

        /// <summary>
        /// Shared error sink: cleared at the start of every TryOpen, filled by
        /// HandleConnectionError and read by Open.
        /// </summary>
        readonly ApplicationStateInfo _applicationStateInfo = new ApplicationStateInfo();
        #endregion Fields

        #region Ctor/Dtor
        /// <summary>
        /// Initializes a new instance of the <see cref="MultiUserContext"/> class.
        /// </summary>
        public MultiUserContext(IMultiUserContextConfigurationProvider configurationProvider)
        {
            // One client for the object's whole lifetime, reused across TryOpen and Close cycles
            // and disposed only in Dispose.
            _multiUserClient = new MultiUserClient();
            _configurationProvider = configurationProvider;
            _additionalConnections = new List<MultiUserServiceConnection>();
        }
        #endregion Ctor/Dtor

        #region Methods
        /// <summary>
        /// Opens this instance of the MultiUserContext.
        /// </summary>
        /// <exception cref="MultiUserException"></exception>
        public void Open()
        {
            // Only the first recorded error becomes the exception; any further errors stay in
            // ApplicationStateInfo.
            if (!TryOpen())
            {
                if (_applicationStateInfo.NumberOfErrors > 0)
                {
                    ApplicationStateInfoItem error = _applicationStateInfo.GetError(0);
                    throw new MultiUserException(error.Description, error.Number);
                }
                else
                {
                    // Reached when TryOpen failed but nothing was recorded, for example when the
                    // connection state was Success or Undefined, which HandleConnectionError
                    // skips; the message is formatted with -1.
                    throw new MultiUserException(Properties.Resources.MultiUserUnknownErrorFormat(-1), MultiUserUnknownErrorFormat);
                }
            }
        }

        /// <summary>
        /// Tries to open the connections. If a connection fails, all opened connection are closed.
        /// In short: either all connection are opened, or non are opened - transactional.
        /// </summary>
        public Boolean TryOpen()
        {
            // clear previous errors
            _applicationStateInfo.Clear();

            // close any open connections
            Close();

            // The main connection must succeed before any validation connection is tried; on
            // failure none of them are opened.
            if (_multiUserClient.OpenConnection(_configurationProvider.GetConnectionParameters()) != MultiUserConnectionState.Success)
            {
                // The client's Connection carries the state and parameters that the error text is
                // built from.
                HandleConnectionError(_multiUserClient.Connection, _applicationStateInfo);
                return false;
            }

            // open all additional connections used for validation.
            foreach (var parameter in _configurationProvider.GetConnectionParametersForValidation())
            {
                // A new connection object is made for each parameter set, and only successful ones
                // join the list.
                var serviceConnection = new MultiUserServiceConnection();
                if (serviceConnection.TryOpen(parameter))
                {
                    _additionalConnections.Add(serviceConnection);
                }
                else
                {
                    HandleConnectionError(serviceConnection, _applicationStateInfo);
                    // Close shuts the main client and the validation connections added so far, and
                    // resets _isConnected, keeping the all-or-nothing rule.
                    Close();
                    return false;
                }
            }
            _isConnected = true;
            return true;
        }

        /// <summary>
        /// Closes this instance.
        /// </summary>
        public void Close()
        {
            _multiUserClient.Close();
            if (_additionalConnections != null)
            {
                foreach (MultiUserServiceConnection multiUserConnection in _additionalConnections)
                {
                    multiUserConnection.Close();
                }
                // Clearing the list means the next TryOpen starts with no leftover connection
                // objects.
                _additionalConnections.Clear();
            }
            _isConnected = false;
        }

        /// <summary>
        /// Changes the user context.
        /// </summary>
        /// <param name="userId">Id of the user.</param>
        public void ChangeUserContext(String userId)
        {
            // The provider is updated first, then the live client, then each validation
            // connection, so every part of the context uses the same user.
            _configurationProvider.ChangeUserContext(userId);
            _multiUserClient.ChangeUserContext(userId);
            if (_additionalConnections != null)
            {
                foreach (MultiUserServiceConnection connection in _additionalConnections)
                {
                    connection.ChangeUserContext(userId);
                }
            }
        }
        #endregion Methods

        #region Properties
        /// <summary>
        /// Gets the application state info.
        /// </summary>
        /// <value>The application state info.</value>
        public ApplicationStateInfo ApplicationStateInfo
        {
            get { return _applicationStateInfo; }
        }

        public String Name
        {
            get { return _configurationProvider.Name; }
        }

        public MultiUserConnectionParameter Parameters
        {
            get 
            {
                // Before the client has a connection object, the configured parameters are
                // returned, so callers always get a parameter set.
                if (_multiUserClient.Connection != null)
                {
                    return _multiUserClient.Connection.Parameters;
                }
                return _configurationProvider.GetConnectionParameters();
            }
        }

        public Boolean IsConnected
        {
            get { return _isConnected; }
        }

        public int ConnectionId
        {
            // No null check: reading this throws NullReferenceException while the client has no
            // Connection, which is why Dispose checks first.
            get { return _multiUserClient.Connection.ServiceId; }
        }
        #endregion Properties

        #region Proxy
        public bool DumpConnectionInfo(string fileName, string databaseName)
        {
            // Like GetConnectionInfo, this forwards to the current connection and needs the
            // client's Connection to be set.
            return _multiUserClient.Connection.DumpCurrentConnectionInfo(fileName, databaseName);
        }

        public string GetConnectionInfo(string databaseName)
        {
            return _multiUserClient.Connection.GetCurrentConnectionInfo(databaseName);
        }

        public SemaphoreContext CreateSemaphoreContext()
        {
            return _multiUserClient.CreateSemaphoreContext();
        }

        public Notification SubscribeNotification(string name)
        {
            return _multiUserClient.SubscribeNotification(name);
        }

        public void TriggerNotification(string name)
        {
            _multiUserClient.TriggerNotification(name);
        }

        public Semaphore AquireSemaphore(string name, string atom, SemaphoreLockMode mode)
        {
            return _multiUserClient.AquireSemaphore(name, atom, mode);
        }

        public Semaphore AquireSemaphore(string name, SemaphoreLockMode mode)
        {
            return _multiUserClient.AquireSemaphore(name, mode);
        }

        /// <summary>
        /// Explicit implementation: casting this context to ISemaphoreService gives the client's
        /// own provider.
        /// </summary>
        ISemaphoreProvider ISemaphoreService.SemaphoreProvider
        {
            get { return ((ISemaphoreService)_multiUserClient).SemaphoreProvider; }
        }

        INotificationProvider INotificationService.NotificationProvider
        {
            get { return ((INotificationService)_multiUserClient).NotificationProvider; }
        }

        #endregion Proxy

        #region Dispose Pattern

        /// <summary>
        /// Finalizes an instance of the <see cref="MultiUserContext"/> class.
        /// </summary>
        ~MultiUserContext()
        {
            // The finalizer does nothing, because Dispose(false) returns at once.
            Dispose(false);
        }

        /// <summary>
        /// Releases all resources used by this <see cref="MultiUserContext"/>.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Dispose(bool disposing) executes in two distinct scenarios.
        /// If disposing equals true, the method has been called directly
        /// or indirectly by a user's code. Managed and unmanaged resources
        /// can be disposed.
        /// If disposing equals false, the method has been called by the
        /// runtime from inside the finalizer and you should not reference
        /// other objects. Only unmanaged resources can be disposed.
        /// </summary>
        protected virtual void Dispose(Boolean disposing)
        {
            // Nothing managed is touched on the finalizer path.
            if (!disposing)
            {
                return;
            }
            // Notifications must be removed before the client is disposed, because ConnectionId is
            // read through the client's Connection.
            if (_multiUserClient != null && _multiUserClient.Connection != null)
            {
                NotificationHandler.Current.Remove(ConnectionId);
            }
            if (_multiUserClient != null)
            {
                _multiUserClient.Dispose();
            }

            // Validation connections are disposed here, not just closed.
            if (_additionalConnections != null)
            {
                foreach (MultiUserServiceConnection multiUserConnection in _additionalConnections)
                {
                    multiUserConnection.Dispose();
                }
                _additionalConnections.Clear();
            }
            _isConnected = false;
        }
        #endregion Dispose Pattern

        /// <summary>
        /// Handles the connection error.
        /// </summary>
        /// <param name="connection">The connection.</param>
        /// <param name="applicationStateInfo">The application state info.</param>
        static void HandleConnectionError(MultiUserServiceConnection connection, ApplicationStateInfo applicationStateInfo)
        {
            // Maps the connection's state to an error code and a resource text. For example,
            // ConnectionFull appends code 1022 with the max-clients message, and ConnectionFailed
            // appends 1025 with the server name as the format argument.
            switch (connection.State)
            {
                case MultiUserConnectionState.Success:
                case MultiUserConnectionState.Undefined:
                    // Success and Undefined add no error.
                    break;  // success
                case MultiUserConnectionState.ConnectionFull:
                    applicationStateInfo.AppendError(MultiUserMaxClientsExceededError, Properties.Resources.MultiUserMaxClientsExceeded);
                    break;
                case MultiUserConnectionState.CouldNotDetermineComputerName:
                    applicationStateInfo.AppendError(MultiUserComputerNameNotDetectableError, Properties.Resources.MultiUserComputerNameNotDetectable, connection.Parameters.ServerName);
                    break;
                case MultiUserConnectionState.InvalidLogFileName:
                    applicationStateInfo.AppendError(MultiUserInvalidFileNameError, Properties.Resources.MultiUserInvalidFilename, connection.Parameters.DatabaseName);
                    break;
                case MultiUserConnectionState.ConnectionFailed:
                    applicationStateInfo.AppendError(MultiUserConnectionFailedError, Properties.Resources.MultiUserConnectionFailed, connection.Parameters.ServerName);
                    break;
                case MultiUserConnectionState.InvalidCustomerId:
                    applicationStateInfo.AppendError(MultiUserInvalidCustomerIdError, Properties.Resources.MultiUserInvalidCustomerId);
                    break;
                case MultiUserConnectionState.MixedLinesNotSupported:
                    applicationStateInfo.AppendError(MutliUserMixedLinesError, Properties.Resources.MutliUserMixedLines);
                    break;
                default:
                    // Any other state appends 1030, and the state's integer value is formatted
                    // into the message.
                    applicationStateInfo.AppendError(MultiUserUnknownErrorFormat, Properties.Resources.MultiUserUnknownErrorFormat((int)connection.State));
                    break;
            }
        }
    }
}
