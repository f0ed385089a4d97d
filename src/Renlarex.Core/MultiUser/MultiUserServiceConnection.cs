using System;
using System.Globalization;
using System.IO;
using System.Net.Sockets;
using System.Runtime.Remoting;
using System.Runtime.Remoting.Channels;
using System.Runtime.Remoting.Channels.Tcp;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// One connection to the multi-user service on the parameters' ServerName. It counts as a
    /// station there, holds its locks and subscriptions, and ends them on Close.
    /// </summary>
    public class MultiUserServiceConnection : ISemaphoreProvider, INotificationProvider, IDisposable
    {
        /// <summary>
        /// TCP port and object URI under which the multi-user service publishes
        /// <see cref="IMultiUserService"/>.
        /// </summary>
        public const int ServicePort = 47711;
        public const string ServiceObjectUri = "MultiUserService";

        // Its own channel name, so a remoting channel the host registered under "tcp" is left alone.
        private const string ClientChannelName = "Renlarex.MultiUser.Client";
        private static readonly object ChannelLock = new object();

        private IMultiUserService _service;

        public MultiUserServiceConnection()
        {
            State = MultiUserConnectionState.None;
            LockUser = string.Empty;
            LockStation = string.Empty;
        }

        #region Connection

        public MultiUserConnectionParameter Parameters { get; private set; }

        public MultiUserConnectionState State { get; private set; }

        public int ServiceId { get; private set; }

        public bool TryOpen(MultiUserConnectionParameter parameters)
        {
            Parameters = parameters;
            return TryOpen();
        }

        /// <summary>
        /// Opens with the parameters given before. On failure State tells why.
        /// </summary>
        public bool TryOpen()
        {
            if (State == MultiUserConnectionState.ConnectedImClient) return true;

            string station = MultiUserClientConnection.ClientComputerName;
            if (Parameters == null)
            {
                State = MultiUserConnectionState.ConnectionFailed;
                return false;
            }
            if (string.IsNullOrEmpty(station))
            {
                State = MultiUserConnectionState.CouldNotDetermineComputerName;
                return false;
            }

            try
            {
                IMultiUserService service = GetService(Parameters.ServerName);
                int serviceId;
                MultiUserConnectionState state = service.Connect(Parameters, station, out serviceId);
                if (state != MultiUserConnectionState.Success)
                {
                    State = state;
                    return false;
                }
                _service = service;
                ServiceId = serviceId;
                State = MultiUserConnectionState.ConnectedImClient;
                return true;
            }
            catch (Exception ex) when (IsTransportError(ex))
            {
                State = MultiUserConnectionState.ConnectionFailed;
                return false;
            }
        }

        /// <summary>
        /// Ends the connection; the service drops its locks and subscriptions. An unreachable
        /// service is not reported here.
        /// </summary>
        public void Close()
        {
            if (_service != null)
            {
                try
                {
                    _service.Disconnect(ServiceId);
                }
                catch (Exception ex) when (IsTransportError(ex))
                {
                }
            }
            _service = null;
            State = MultiUserConnectionState.None;
        }

        public void ChangeUserContext(string userId)
        {
            if (Parameters != null)
            {
                Parameters.UserName = userId;
            }
            if (_service != null)
            {
                Call(s => { s.ChangeUser(ServiceId, userId); return 0; });
            }
        }

        /// <summary>
        /// Empty while the connection is not open.
        /// </summary>
        public string GetConnectionParameter(string name)
        {
            if (_service == null) return string.Empty;
            return Call(s => s.GetConnectionParameter(ServiceId, name));
        }

        public string GetCurrentConnectionInfo(string databaseName)
        {
            return Call(s => s.GetConnectionInfo(databaseName));
        }

        public bool DumpCurrentConnectionInfo(string fileName, string databaseName)
        {
            if (_service == null) return false;
            return WriteConnectionInfo(_service, databaseName, fileName);
        }

        /// <summary>
        /// Writes the service's connection list for the database to a file.
        /// </summary>
        public static bool DumpConnectionInfo(string serverName, string databaseName, string fileName)
        {
            return WriteConnectionInfo(GetService(serverName), databaseName, fileName);
        }

        /// <summary>
        /// Throws MultiUserException when the service cannot be reached or is older than
        /// minimumVersion; an empty minimumVersion skips the version check.
        /// </summary>
        public static void ValidateServer(string serverName, string minimumVersion)
        {
            string serverVersion;
            try
            {
                serverVersion = GetService(serverName).GetServerVersion();
            }
            catch (Exception ex) when (IsTransportError(ex))
            {
                throw new MultiUserException(string.Format(CultureInfo.InvariantCulture,
                    "The multi-user service on '{0}' cannot be reached.", serverName), ex);
            }

            if (string.IsNullOrEmpty(minimumVersion)) return;

            Version actual, minimum;
            if (!Version.TryParse(serverVersion, out actual) || !Version.TryParse(minimumVersion, out minimum) || actual < minimum)
            {
                throw new MultiUserException(string.Format(CultureInfo.InvariantCulture,
                    "The multi-user service on '{0}' has version '{1}'; version '{2}' or later is required.",
                    serverName, serverVersion, minimumVersion));
            }
        }

        #endregion Connection

        #region ISemaphoreProvider

        public string LockUser { get; private set; }

        public string LockStation { get; private set; }

        public bool SetLock(string name, string atom, SemaphoreLockMode mode)
        {
            string lockUser = null, lockStation = null;
            bool locked = Call(s => s.SetLock(ServiceId, name, atom, mode, out lockUser, out lockStation));
            LockUser = lockUser ?? string.Empty;
            LockStation = lockStation ?? string.Empty;
            return locked;
        }

        /// <summary>
        /// Does nothing once the connection is closed: the service dropped its locks then.
        /// </summary>
        public void ReleaseLock(string name, string atom, SemaphoreLockMode mode)
        {
            if (_service == null) return;
            Call(s => { s.ReleaseLock(ServiceId, name, atom, mode); return 0; });
        }

        #endregion ISemaphoreProvider

        #region INotificationProvider

        public void Trigger(string name)
        {
            Call(s => { s.Trigger(ServiceId, name); return 0; });
        }

        public int Subscribe(string name)
        {
            return Call(s => s.Subscribe(ServiceId, name));
        }

        public bool IsTriggered(int notificationId)
        {
            return Call(s => s.IsTriggered(ServiceId, notificationId));
        }

        /// <summary>
        /// Does nothing once the connection is closed.
        /// </summary>
        public void Unsubscribe(int notificationId)
        {
            if (_service == null) return;
            Call(s => { s.Unsubscribe(ServiceId, notificationId); return 0; });
        }

        #endregion INotificationProvider

        public void Dispose()
        {
            Close();
        }

        #region Transport

        /// <summary>
        /// A proxy for the service on serverName; nothing is sent until the first call.
        /// </summary>
        internal static IMultiUserService GetService(string serverName)
        {
            lock (ChannelLock)
            {
                if (ChannelServices.GetChannel(ClientChannelName) == null)
                {
                    ChannelServices.RegisterChannel(new TcpClientChannel(ClientChannelName, null), false);
                }
            }
            return (IMultiUserService)Activator.GetObject(typeof(IMultiUserService), string.Format(CultureInfo.InvariantCulture,
                "tcp://{0}:{1}/{2}", serverName, ServicePort, ServiceObjectUri));
        }

        internal static bool IsTransportError(Exception ex)
        {
            return ex is RemotingException || ex is SocketException || ex is IOException || ex is UriFormatException;
        }

        private static bool WriteConnectionInfo(IMultiUserService service, string databaseName, string fileName)
        {
            try
            {
                File.WriteAllText(fileName, service.GetConnectionInfo(databaseName));
                return true;
            }
            catch (Exception ex) when (IsTransportError(ex))
            {
                return false;
            }
        }

        /// <summary>
        /// Runs a call on the open connection; a closed connection or an unreachable service
        /// raises MultiUserException.
        /// </summary>
        private T Call<T>(Func<IMultiUserService, T> call)
        {
            if (_service == null)
            {
                throw new MultiUserException(string.Format(CultureInfo.InvariantCulture,
                    "There is no open connection to the multi-user service (state {0}).", State));
            }
            try
            {
                return call(_service);
            }
            catch (Exception ex) when (IsTransportError(ex))
            {
                throw new MultiUserException(string.Format(CultureInfo.InvariantCulture,
                    "The multi-user service on '{0}' cannot be reached.", Parameters.ServerName), ex);
            }
        }

        #endregion Transport
    }
}
