/*
 * Forwards registry reads, writes, deletions, secured and protected value calls and signature
 * checks to an IMultiUserService. Each public method wraps its request in a lambda for Call, which
 * fetches the service for ServerName at the moment of the call. Inside that lambda the sub key is
 * passed through GetKey, which puts the instance's SubKey in front of it. Results that come back
 * through out parameters go through a captured local, because a lambda cannot use the method's own
 * out parameter. ServerName and SubKey are plain settable state that every later call reads.
 */
using System;
using Renlarex.Core.MultiUser;

namespace Renlarex.Core.Settings
{
    /// <summary>
    /// The registry held by the multi-user service on ServerName. Keys are SubKey joined with the
    /// sub key of each call. When the service cannot be reached every call returns
    /// NoServerConnection with empty out values.
    /// </summary>
    public class RemoteRegistryProvider : IRemoteRegistryProvider, IDisposable
    {
        /// <summary>
        /// Read anew by Call on every request, so a change takes effect with the next call; Open
        /// only sets this property.
        /// </summary>
        public string ServerName { get; set; }

        /// <summary>
        /// Prefix for every key sent to the service; when null or empty, the sub keys of the calls
        /// are sent unchanged.
        /// </summary>
        public string SubKey { get; set; }

        public void Open(string serverName)
        {
            ServerName = serverName;
        }

        public RemoteRegistryResult ReadStringValue(string subKey, string value, out string result)
        {
            // The lambda writes here and the value is copied to result afterwards, because C#
            // lambdas cannot capture out parameters; it stays null when Call returns
            // NoServerConnection.
            string data = null;
            RemoteRegistryResult rc = Call(s => s.ReadStringValue(GetKey(subKey), value, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult ReadInt32Value(string subKey, string value, out int result)
        {
            // Stays 0 when the service is not reached, since the lambda never assigns it.
            int data = 0;
            RemoteRegistryResult rc = Call(s => s.ReadInt32Value(GetKey(subKey), value, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult WriteStringValue(string subKey, string value, string data)
        {
            return Call(s => s.WriteStringValue(GetKey(subKey), value, data));
        }

        public RemoteRegistryResult WriteInt32Value(string subKey, string value, int data)
        {
            return Call(s => s.WriteInt32Value(GetKey(subKey), value, data));
        }

        public RemoteRegistryResult DeleteValue(string subKey, string value)
        {
            return Call(s => s.DeleteValue(GetKey(subKey), value));
        }

        public RemoteRegistryResult DeleteKey(string subKey)
        {
            return Call(s => s.DeleteKey(GetKey(subKey)));
        }

        public RemoteRegistryResult GetSubkeyNames(string subKey, out string[] result)
        {
            // Stays null when the service is not reached, so callers get null, not an empty array.
            string[] data = null;
            RemoteRegistryResult rc = Call(s => s.GetSubkeyNames(GetKey(subKey), out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult GetValueNames(string subKey, out string[] result)
        {
            string[] data = null;
            RemoteRegistryResult rc = Call(s => s.GetValueNames(GetKey(subKey), out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult ReadSecureStringValue(string subKey, string value, string secret, out string result)
        {
            string data = null;
            RemoteRegistryResult rc = Call(s => s.ReadSecureStringValue(GetKey(subKey), value, secret, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult WriteSecureStringValue(string subKey, string value, string secret, string data)
        {
            return Call(s => s.WriteSecureStringValue(GetKey(subKey), value, secret, data));
        }

        public RemoteRegistryResult DeleteSecureValue(string subKey, string value, string secret)
        {
            return Call(s => s.DeleteSecureValue(GetKey(subKey), value, secret));
        }

        public RemoteRegistryResult SecureValueExists(string subKey, string value, string secret, out int result)
        {
            int data = 0;
            RemoteRegistryResult rc = Call(s => s.SecureValueExists(GetKey(subKey), value, secret, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult ReadProtectedStringValue(string subKey, string value, out string result)
        {
            string data = null;
            RemoteRegistryResult rc = Call(s => s.ReadProtectedStringValue(GetKey(subKey), value, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult WriteProtectedStringValue(string subKey, string value, string secret, string data)
        {
            return Call(s => s.WriteProtectedStringValue(GetKey(subKey), value, secret, data));
        }

        public RemoteRegistryResult DeleteProtectedValue(string subKey, string value, string secret)
        {
            return Call(s => s.DeleteProtectedValue(GetKey(subKey), value, secret));
        }

        public RemoteRegistryResult ProtectedValueExists(string subKey, string value, out int result)
        {
            int data = 0;
            RemoteRegistryResult rc = Call(s => s.ProtectedValueExists(GetKey(subKey), value, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult ProtectedValueAccessable(string subKey, string value, string secret, out int result)
        {
            int data = 0;
            RemoteRegistryResult rc = Call(s => s.ProtectedValueAccessable(GetKey(subKey), value, secret, out data));
            result = data;
            return rc;
        }

        public RemoteRegistryResult ValidateSignature(string subKey, string retainHashValue, string name, string data, out int result)
        {
            int flag = 0;
            RemoteRegistryResult rc = Call(s => s.ValidateSignature(GetKey(subKey), retainHashValue, name, data, out flag));
            result = flag;
            return rc;
        }

        public RemoteRegistryResult UpdateSignature(string subKey, string retainHashValue, string name, string data, string secret, bool delete, out int result)
        {
            int flag = 0;
            RemoteRegistryResult rc = Call(s => s.UpdateSignature(GetKey(subKey), retainHashValue, name, data, secret, delete, out flag));
            result = flag;
            return rc;
        }

        /// <summary>
        /// Forwards with delete set to false.
        /// </summary>
        public RemoteRegistryResult UpdateSignature(string subKey, string retainHashValue, string name, string data, string secret, out int result)
        {
            return UpdateSignature(subKey, retainHashValue, name, data, secret, false, out result);
        }

        /// <summary>
        /// Unlike ValidateSignature, this sends no data, only the key, the retain hash value and
        /// the name; the flag in result comes from the service.
        /// </summary>
        public RemoteRegistryResult verifySignature(string subKey, string retainHashValue, string name, out int result)
        {
            int flag = 0;
            RemoteRegistryResult rc = Call(s => s.VerifySignature(GetKey(subKey), retainHashValue, name, out flag));
            result = flag;
            return rc;
        }

        /// <summary>
        /// Nothing to release: the instance holds no connection, and each call fetches the service
        /// anew.
        /// </summary>
        public void Dispose()
        {
        }

        /// <summary>
        /// "Software\App" and "License" give "Software\App\License"; an empty part is left out.
        /// </summary>
        private string GetKey(string subKey)
        {
            // With an empty call sub key, the prefix alone is the key; an unset prefix gives an
            // empty string rather than null.
            if (string.IsNullOrEmpty(subKey)) return SubKey ?? string.Empty;
            if (string.IsNullOrEmpty(SubKey)) return subKey;
            // Trimming both sides leaves exactly one separator: SubKey "Software\App\" with
            // "\License" still gives "Software\App\License".
            return SubKey.TrimEnd('\\') + "\\" + subKey.TrimStart('\\');
        }

        /// <summary>
        /// Runs a single service request and maps connection failures to a result code.
        /// </summary>
        private RemoteRegistryResult Call(Func<IMultiUserService, RemoteRegistryResult> call)
        {
            try
            {
                // GetService is called inside the try, so a failure to reach ServerName is mapped
                // as well as a failure during the request.
                return call(MultiUserServiceConnection.GetService(ServerName));
            }
            catch (Exception ex) when (MultiUserServiceConnection.IsTransportError(ex))
            {
                // Only exceptions that IsTransportError accepts become NoServerConnection; any
                // other exception reaches the caller of the public method.
                return RemoteRegistryResult.NoServerConnection;
            }
        }
    }
}
