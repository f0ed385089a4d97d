// Stand-in for the ERP's multi-user service (the object the client reaches through
// Renlarex.Core.MultiUser.MultiUserServiceConnection): connections counted by station against the
// seats of each database and application, locks by name and atom, named notifications, and the
// remote registry. Secure, protected and signed values are the real service's own encoding: this
// stand-in decodes, verifies and writes none of them, and answers failure for each such call.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Renlarex.Core.MultiUser;

namespace MultiUserService
{
    /// <summary>
    /// Serialises every connection, lock and notification call through _sync, while registry calls
    /// take no lock. Connect numbers connections from 1 upward; calls that go through GetConnection
    /// throw MultiUserException for an id that is not open, whereas Disconnect, ReleaseLock,
    /// IsTriggered and Unsubscribe then do nothing or answer false. A repeated SetLock by one
    /// connection adds another entry, and each ReleaseLock with the same name, atom and mode
    /// removes one. With MaxStations 2 and stations A and B on one database and application, a
    /// further connection from A succeeds and one from C gets ConnectionFull.
    /// </summary>
    public class MultiUserService : MarshalByRefObject, IMultiUserService
    {
        public const string ServerVersion = "8.0";

        private readonly RemoteRegistry _registry;
        private readonly object _sync = new object();
        private readonly Dictionary<int, Connection> _connections = new Dictionary<int, Connection>();
        private readonly List<Lock> _locks = new List<Lock>();
        private readonly Dictionary<int, Subscription> _subscriptions = new Dictionary<int, Subscription>();
        private int _lastConnectionId;
        private int _lastSubscriptionId;

        public MultiUserService(RemoteRegistry registry)
        {
            _registry = registry;
        }

        /// <summary>
        /// Published for the whole run.
        /// </summary>
        public override object InitializeLifetimeService()
        {
            return null;
        }

        public string GetServerVersion()
        {
            return ServerVersion;
        }

        #region Connections

        /// <summary>
        /// A station already connected to the database and application takes no further seat;
        /// a new station past MaxStations is refused with ConnectionFull.
        /// </summary>
        public MultiUserConnectionState Connect(MultiUserConnectionParameter parameters, string station, out int serviceId)
        {
            serviceId = 0;
            lock (_sync)
            {
                var stations = _connections.Values.Where(c => SameSeats(c.Parameters, parameters))
                    .Select(c => c.Station).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
                if (!stations.Contains(station, StringComparer.OrdinalIgnoreCase) && stations.Count >= parameters.MaxStations)
                {
                    return MultiUserConnectionState.ConnectionFull;
                }

                serviceId = ++_lastConnectionId;
                _connections.Add(serviceId, new Connection { Id = serviceId, Parameters = parameters.Clone(), Station = station });
                return MultiUserConnectionState.Success;
            }
        }

        /// <summary>
        /// Drops the connection with its locks and subscriptions.
        /// </summary>
        public void Disconnect(int serviceId)
        {
            lock (_sync)
            {
                _connections.Remove(serviceId);
                _locks.RemoveAll(l => l.ConnectionId == serviceId);
                foreach (int id in _subscriptions.Where(s => s.Value.ConnectionId == serviceId).Select(s => s.Key).ToList())
                {
                    _subscriptions.Remove(id);
                }
            }
        }

        public void ChangeUser(int serviceId, string userName)
        {
            lock (_sync)
            {
                GetConnection(serviceId).Parameters.UserName = userName;
            }
        }

        /// <summary>
        /// "Server.Name" is the server the connection was opened on; any other name is empty.
        /// </summary>
        public string GetConnectionParameter(int serviceId, string name)
        {
            lock (_sync)
            {
                Connection connection = GetConnection(serviceId);
                return name == "Server.Name" ? connection.Parameters.ServerName ?? string.Empty : string.Empty;
            }
        }

        /// <summary>
        /// One line per connection to the database: id, station, user, application, mandant.
        /// </summary>
        public string GetConnectionInfo(string databaseName)
        {
            lock (_sync)
            {
                var text = new StringBuilder();
                foreach (Connection c in _connections.Values.Where(c => SameDatabase(c.Parameters.DatabaseName, databaseName)).OrderBy(c => c.Id))
                {
                    text.AppendFormat(CultureInfo.InvariantCulture, "{0}\t{1}\t{2}\t{3}\t{4}", c.Id, c.Station, c.Parameters.UserName,
                        c.Parameters.ApplicationName, c.Parameters.ClientId).AppendLine();
                }
                return text.ToString();
            }
        }

        #endregion Connections

        #region Locks

        /// <summary>
        /// Read locks of several connections stand together; a write or exclusive lock stands
        /// alone. A connection's own locks never refuse it.
        /// </summary>
        public bool SetLock(int serviceId, string name, string atom, SemaphoreLockMode mode, out string lockUser, out string lockStation)
        {
            lock (_sync)
            {
                GetConnection(serviceId);
                Lock holder = _locks.FirstOrDefault(l => l.ConnectionId != serviceId && l.Name == name && l.Atom == atom && Conflicts(l.Mode, mode));
                if (holder != null)
                {
                    Connection connection = _connections[holder.ConnectionId];
                    lockUser = connection.Parameters.UserName;
                    lockStation = connection.Station;
                    return false;
                }

                _locks.Add(new Lock { ConnectionId = serviceId, Name = name, Atom = atom, Mode = mode });
                lockUser = string.Empty;
                lockStation = string.Empty;
                return true;
            }
        }

        public void ReleaseLock(int serviceId, string name, string atom, SemaphoreLockMode mode)
        {
            lock (_sync)
            {
                int index = _locks.FindIndex(l => l.ConnectionId == serviceId && l.Name == name && l.Atom == atom && l.Mode == mode);
                if (index >= 0) _locks.RemoveAt(index);
            }
        }

        private static bool Conflicts(SemaphoreLockMode held, SemaphoreLockMode wanted)
        {
            return held != SemaphoreLockMode.Read || wanted != SemaphoreLockMode.Read;
        }

        #endregion Locks

        #region Notifications

        /// <summary>
        /// Marks every subscription of the name, of any connection.
        /// </summary>
        public void Trigger(int serviceId, string name)
        {
            lock (_sync)
            {
                GetConnection(serviceId);
                foreach (Subscription subscription in _subscriptions.Values.Where(s => s.Name == name))
                {
                    subscription.Triggered = true;
                }
            }
        }

        public int Subscribe(int serviceId, string name)
        {
            lock (_sync)
            {
                GetConnection(serviceId);
                int id = ++_lastSubscriptionId;
                _subscriptions.Add(id, new Subscription { ConnectionId = serviceId, Name = name });
                return id;
            }
        }

        /// <summary>
        /// True once after each trigger; reading it resets the subscription.
        /// </summary>
        public bool IsTriggered(int serviceId, int notificationId)
        {
            lock (_sync)
            {
                Subscription subscription;
                if (!_subscriptions.TryGetValue(notificationId, out subscription) || subscription.ConnectionId != serviceId) return false;
                bool triggered = subscription.Triggered;
                subscription.Triggered = false;
                return triggered;
            }
        }

        public void Unsubscribe(int serviceId, int notificationId)
        {
            lock (_sync)
            {
                Subscription subscription;
                if (_subscriptions.TryGetValue(notificationId, out subscription) && subscription.ConnectionId == serviceId)
                {
                    _subscriptions.Remove(notificationId);
                }
            }
        }

        #endregion Notifications

        #region Remote registry

        public RemoteRegistryResult ReadStringValue(string key, string value, out string result)
        {
            return _registry.ReadStringValue(key, value, out result);
        }

        public RemoteRegistryResult ReadInt32Value(string key, string value, out int result)
        {
            return _registry.ReadInt32Value(key, value, out result);
        }

        public RemoteRegistryResult WriteStringValue(string key, string value, string data)
        {
            return _registry.WriteValue(key, value, data ?? string.Empty);
        }

        public RemoteRegistryResult WriteInt32Value(string key, string value, int data)
        {
            return _registry.WriteValue(key, value, data);
        }

        public RemoteRegistryResult DeleteValue(string key, string value)
        {
            return _registry.DeleteValue(key, value);
        }

        public RemoteRegistryResult DeleteKey(string key)
        {
            return _registry.DeleteKey(key);
        }

        public RemoteRegistryResult GetSubkeyNames(string key, out string[] result)
        {
            return _registry.GetSubkeyNames(key, out result);
        }

        public RemoteRegistryResult GetValueNames(string key, out string[] result)
        {
            return _registry.GetValueNames(key, out result);
        }

        // Secure, protected and signed values: nothing is decoded, verified or written.

        public RemoteRegistryResult ReadSecureStringValue(string key, string value, string secret, out string result)
        {
            result = null;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult WriteSecureStringValue(string key, string value, string secret, string data)
        {
            return RemoteRegistryResult.SetValueFailed;
        }

        public RemoteRegistryResult DeleteSecureValue(string key, string value, string secret)
        {
            return RemoteRegistryResult.DeleteValueFailed;
        }

        public RemoteRegistryResult SecureValueExists(string key, string value, string secret, out int result)
        {
            result = 0;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult ReadProtectedStringValue(string key, string value, out string result)
        {
            result = null;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult WriteProtectedStringValue(string key, string value, string secret, string data)
        {
            return RemoteRegistryResult.SetValueFailed;
        }

        public RemoteRegistryResult DeleteProtectedValue(string key, string value, string secret)
        {
            return RemoteRegistryResult.DeleteValueFailed;
        }

        public RemoteRegistryResult ProtectedValueExists(string key, string value, out int result)
        {
            result = 0;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult ProtectedValueAccessable(string key, string value, string secret, out int result)
        {
            result = 0;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult ValidateSignature(string key, string retainHashValue, string name, string data, out int result)
        {
            result = 0;
            return RemoteRegistryResult.QueryValueFailed;
        }

        public RemoteRegistryResult UpdateSignature(string key, string retainHashValue, string name, string data, string secret, bool delete, out int result)
        {
            result = 0;
            return RemoteRegistryResult.SetValueFailed;
        }

        public RemoteRegistryResult VerifySignature(string key, string retainHashValue, string name, out int result)
        {
            result = 0;
            return RemoteRegistryResult.QueryValueFailed;
        }

        #endregion Remote registry

        /// <summary>
        /// An unknown id (never connected, or disconnected) fails the call.
        /// </summary>
        private Connection GetConnection(int serviceId)
        {
            Connection connection;
            if (!_connections.TryGetValue(serviceId, out connection))
            {
                throw new MultiUserException(string.Format(CultureInfo.InvariantCulture, "Connection {0} is not open on the multi-user service.", serviceId));
            }
            return connection;
        }

        /// <summary>
        /// Seats are counted per database and application.
        /// </summary>
        private static bool SameSeats(MultiUserConnectionParameter a, MultiUserConnectionParameter b)
        {
            return SameDatabase(a.DatabaseName, b.DatabaseName) && string.Equals(a.ApplicationName, b.ApplicationName, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Database names ignore case and the leading backslashes of a "\\GUID" name.
        /// </summary>
        private static bool SameDatabase(string a, string b)
        {
            return string.Equals((a ?? string.Empty).TrimStart('\\'), (b ?? string.Empty).TrimStart('\\'), StringComparison.OrdinalIgnoreCase);
        }

        private class Connection
        {
            public int Id;
            public MultiUserConnectionParameter Parameters;
            public string Station;
        }

        private class Lock
        {
            public int ConnectionId;
            public string Name;
            public string Atom;
            public SemaphoreLockMode Mode;
        }

        private class Subscription
        {
            public int ConnectionId;
            public string Name;
            public bool Triggered;
        }
    }
}
