namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// The calls the client classes forward to the multi-user service. The service publishes one
    /// object with this interface over .NET Remoting TCP under
    /// <see cref="MultiUserServiceConnection.ServiceObjectUri"/> on
    /// <see cref="MultiUserServiceConnection.ServicePort"/>. Registry calls take the full key, that
    /// is the provider's SubKey joined with the sub key of the call; hidden values are decoded by
    /// the service only.
    /// </summary>
    public interface IMultiUserService
    {
        string GetServerVersion();

        /// <summary>
        /// Returns Success and the new connection's id, or the state that refused the connection.
        /// </summary>
        MultiUserConnectionState Connect(MultiUserConnectionParameter parameters, string station, out int serviceId);

        void Disconnect(int serviceId);

        void ChangeUser(int serviceId, string userName);

        string GetConnectionParameter(int serviceId, string name);

        string GetConnectionInfo(string databaseName);

        /// <summary>
        /// When the lock is held by another connection, returns false with that holder's user and
        /// station.
        /// </summary>
        bool SetLock(int serviceId, string name, string atom, SemaphoreLockMode mode, out string lockUser, out string lockStation);

        void ReleaseLock(int serviceId, string name, string atom, SemaphoreLockMode mode);

        void Trigger(int serviceId, string name);

        int Subscribe(int serviceId, string name);

        bool IsTriggered(int serviceId, int notificationId);

        void Unsubscribe(int serviceId, int notificationId);

        RemoteRegistryResult ReadStringValue(string key, string value, out string result);

        RemoteRegistryResult ReadInt32Value(string key, string value, out int result);

        RemoteRegistryResult WriteStringValue(string key, string value, string data);

        RemoteRegistryResult WriteInt32Value(string key, string value, int data);

        RemoteRegistryResult DeleteValue(string key, string value);

        RemoteRegistryResult DeleteKey(string key);

        RemoteRegistryResult GetSubkeyNames(string key, out string[] result);

        RemoteRegistryResult GetValueNames(string key, out string[] result);

        RemoteRegistryResult ReadSecureStringValue(string key, string value, string secret, out string result);

        RemoteRegistryResult WriteSecureStringValue(string key, string value, string secret, string data);

        RemoteRegistryResult DeleteSecureValue(string key, string value, string secret);

        RemoteRegistryResult SecureValueExists(string key, string value, string secret, out int result);

        RemoteRegistryResult ReadProtectedStringValue(string key, string value, out string result);

        RemoteRegistryResult WriteProtectedStringValue(string key, string value, string secret, string data);

        RemoteRegistryResult DeleteProtectedValue(string key, string value, string secret);

        RemoteRegistryResult ProtectedValueExists(string key, string value, out int result);

        RemoteRegistryResult ProtectedValueAccessable(string key, string value, string secret, out int result);

        RemoteRegistryResult ValidateSignature(string key, string retainHashValue, string name, string data, out int result);

        RemoteRegistryResult UpdateSignature(string key, string retainHashValue, string name, string data, string secret, bool delete, out int result);

        RemoteRegistryResult VerifySignature(string key, string retainHashValue, string name, out int result);
    }
}
