/*
 * Registry access on the server named by ServerName. Every call returns a RemoteRegistryResult
 * status and hands data back through out parameters. The operations cover plain string and integer
 * values, deletion, enumeration of keys and values, secret-guarded secure values, protected values
 * and signature checks.
 */
namespace Renlarex.Core.MultiUser
{
    public interface IRemoteRegistryProvider
    {
        string ServerName { get; set; }

        string SubKey { get; set; }


        /// <summary>
        /// The out value is assigned whatever the status, so callers check for Success before they
        /// trust it.
        /// </summary>
        RemoteRegistryResult ReadStringValue(string subKey, string value, out string result);

	    RemoteRegistryResult ReadInt32Value(string subKey, string value, out int result);

        RemoteRegistryResult WriteStringValue(string subKey, string value, string data);

	    RemoteRegistryResult WriteInt32Value(string subKey, string value, int data);

        RemoteRegistryResult DeleteValue(string subKey, string value);

	    RemoteRegistryResult DeleteKey(string subKey); 

	    RemoteRegistryResult GetSubkeyNames(string subKey, out string[] result);

	    RemoteRegistryResult GetValueNames(string subKey, out string[] result); 

	    /// <summary>
	    /// The secure-value calls all take a secret, for reading, writing, deleting and the
	    /// existence check alike.
	    /// </summary>
	    RemoteRegistryResult ReadSecureStringValue(string subKey, string value, string secret, out string result);

	    RemoteRegistryResult WriteSecureStringValue(string subKey, string value, string secret, string data);

	    RemoteRegistryResult DeleteSecureValue(string subKey, string value, string secret);

	    RemoteRegistryResult SecureValueExists(string subKey, string value, string secret, out int result);

	    /// <summary>
	    /// Protected values work differently: reading and the existence check need no secret, while
	    /// writing, deleting and the accessibility check take one.
	    /// </summary>
	    RemoteRegistryResult ReadProtectedStringValue(string subKey, string value, out string result);

	    RemoteRegistryResult WriteProtectedStringValue(string subKey, string value, string secret, string data);

	    RemoteRegistryResult DeleteProtectedValue(string subKey, string value, string secret);

        RemoteRegistryResult ProtectedValueExists(string subKey, string value, out int result);

	    RemoteRegistryResult ProtectedValueAccessable(string subKey, string value, string secret, out int result);

	    RemoteRegistryResult ValidateSignature(string subKey, string retainHashValue, string name, string data, out int result);

	    /// <summary>
	    /// The overload without the delete flag takes the same arguments otherwise.
	    /// </summary>
	    RemoteRegistryResult UpdateSignature(string subKey, string retainHashValue, string name, string data, string secret, bool delete, out int result);

        RemoteRegistryResult UpdateSignature(string subKey, string retainHashValue, string name, string data, string secret, out int result);
    }
}
