using System;
using System.Globalization;
using Microsoft.Win32;
using Renlarex.Core.MultiUser;


namespace Renlarex.Core.Settings
{
    /// <summary>
    /// Defines a settings access on remote machines. 
    /// Remote requests can be made on 32-Bit and 32/64-Bit mixed environments.
    /// </summary>
    public class RemoteRegistryAccess : RegistryAccess
    {
        /// <summary>
        /// The instance owns this provider. The constructor creates and opens it, and Dispose
        /// disposes it and sets it to null, after which no member of this class can be used. Every
        /// public operation sets the provider's SubKey first, so one instance must not be used by
        /// several threads at once.
        /// </summary>
        private RemoteRegistryProvider _registryProvider;
        /// <summary>
        /// Holds the last key assigned to the provider's SubKey. It starts as null, so the first
        /// SetRootKey always assigns it.
        /// </summary>
        private string _currentKey;
        private bool _disposed; // to detect redundant disposal calls


        /// <summary>
        /// Initializes a new instance of the <see cref="RemoteRegistryAccess"/> class.
        /// </summary>
        /// <param name="defaultKey">Default registry key</param>
        /// <param name="serverName">Remote server name</param>
        public RemoteRegistryAccess(string defaultKey, string serverName)
            : base(Registry.LocalMachine, defaultKey)
        {
            // Only serverName is checked. A null defaultKey passes through to SetRootKey
            // unchanged.
            if (serverName == null)
                throw new ArgumentNullException("serverName");
            _registryProvider = new RemoteRegistryProvider();
            _registryProvider.Open(serverName);

            // Sets _currentKey to defaultKey, so later calls with a null or empty key do not have
            // to reassign the provider's SubKey.
            SetRootKey(defaultKey);
        }

        /// <summary>
        /// Exposes the remote registry provider used by this instance.
        /// </summary>
        public IRemoteRegistryProvider RemoteRegistryProvider
        {
            // This is the same provider that Dispose disposes. After Dispose it returns null.
            get { return _registryProvider; }
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.QueryValue(string, string, object, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValue(string, string, object, string)"/>
        public override object QueryValue(string subkey, string value, object defaultValue, string key)
        {
            // Each operation selects the key before it normalizes names, because the provider
            // reads its SubKey during the read that follows.
            SetRootKey(key);
            // After this, null and "(Standard)" both address the unnamed default value, and
            // neither subkey nor value is null.
            HandleInput(ref subkey, ref value);

            string dataS;
            // The string read is tried first. A value of another registry type reports
            // WrongDatatype instead of Success.
            RemoteRegistryResult result = _registryProvider.ReadStringValue(subkey, value, out dataS);
            if (result == RemoteRegistryResult.Success)
                return dataS;

            // Only WrongDatatype triggers a second read as Int32. A missing value or any other
            // failure returns defaultValue without that second read. The result is therefore a
            // string, a boxed int, or defaultValue.
            if (result == RemoteRegistryResult.WrongDatatype)
            {
                int dataI;
                if (_registryProvider.ReadInt32Value(subkey, value, out dataI) == RemoteRegistryResult.Success)
                    return dataI;
            }

            // This is reached when both reads fail, for example for a value that is neither a
            // string nor an Int32.
            return defaultValue;
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.QueryValue(string, string, object)"/>
        /// </summary>
        /// <param name="subKey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValue(string, string, object)"/>
        public override object QueryValue(string subKey, string value, object defaultValue)
        {
            // The empty key is resolved to DefaultKey by SetRootKey.
            return QueryValue(subKey, value, defaultValue, "");
        }

        /// <summary>
        /// <see cref="IRegistryAccess.QueryValueString(string, string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueString(string, string, string, string)"/>
        public override string QueryValueString(string subkey, string value, string defaultValue, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            string dataS;
            // There is no integer fallback here, so an Int32 value yields defaultValue rather than
            // its text.
            if (_registryProvider.ReadStringValue(subkey, value, out dataS) == RemoteRegistryResult.Success)
                return dataS;

            return defaultValue;
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.QueryValueString(string, string, string)"/>
        /// </summary>
        /// <param name="subKey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueString(string, string, string)"/>
        public override string QueryValueString(string subKey, string value, string defaultValue)
        {
            return QueryValueString(subKey, value, defaultValue, "");
        }

        /// <summary>
        /// <see cref="IRegistryAccess.QueryValueInt32(string, string, int, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueInt32(string, string, int, string)"/>
        public override int QueryValueInt32(string subkey, string value, int defaultValue, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            int dataI;
            // Any failure, including a value stored as a string, yields defaultValue. No exception
            // is raised.
            if (_registryProvider.ReadInt32Value(subkey, value, out dataI) == RemoteRegistryResult.Success)
                return dataI;

            return defaultValue;
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.QueryValueInt32(string, string, int)"/>
        /// </summary>
        /// <param name="subKey"></param>
        /// <param name="value"></param>
        /// <param name="defaultValue"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.QueryValueInt32(string, string, int)"/>
        public override int QueryValueInt32(string subKey, string value, int defaultValue)
        {
            return QueryValueInt32(subKey, value, defaultValue, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.SetValue(string, string, int, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, int, string)"/>
        public override void SetValue(string subkey, string value, int data, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            RemoteRegistryResult result = _registryProvider.WriteInt32Value(subkey, value, data);
            // A failed integer write throws with error code 1001. The path in the message uses the
            // key argument as passed, not the resolved DefaultKey. For example, the short overload
            // failing on subkey "App" and value "Width" reports "/App/Width". A "(Standard)" value
            // name has already become empty at this point.
            if (result != RemoteRegistryResult.Success)
                throw new SettingsAccessException(string.Format(CultureInfo.InvariantCulture,
                                                                Properties.Resources.SettingsAccessExceptionWriteError,
                                                                "RemoteRegistry",
                                                                key + "/" + subkey + "/" + value),
                                                  1001);
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.SetValue(string, string, int)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, int)"/>
        public override void SetValue(string subkey, string value, int data)
        {
            SetValue(subkey, value, data, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.SetValue(string, string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, string, string)"/>
        public override void SetValue(string subkey, string value, string data, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            RemoteRegistryResult result = _registryProvider.WriteStringValue(subkey, value, data);
            // A failed string write throws with error code 1001. As above, the message uses the
            // key as passed, so the short overload reports the path with an empty leading segment.
            if (result != RemoteRegistryResult.Success)
                throw new SettingsAccessException(string.Format(CultureInfo.InvariantCulture,
                                                                Properties.Resources.SettingsAccessExceptionWriteError,
                                                                "RemoteRegistry",
                                                                key + @"\" + subkey + @"\" + value),
                                                  1001);
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.SetValue(string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="data"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.SetValue(string, string, string)"/>
        public override void SetValue(string subkey, string value, string data)
        {
            SetValue(subkey, value, data, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.DeleteValue(string, string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.DeleteValue(string, string, string)"/>
        public override void DeleteValue(string subkey, string value, string key)
        {
            // DeleteValue does not call HandleInput. A value name of "(Standard)" is therefore
            // passed on literally and is not mapped to the unnamed default value.
            SetRootKey(key);

            subkey = subkey ?? string.Empty;
            value = value ?? string.Empty;

            // The provider's result is discarded, so this method raises no SettingsAccessException
            // whatever the outcome.
            _registryProvider.DeleteValue(subkey, value);
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.DeleteValue(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="value"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.DeleteValue(string, string)"/>
        public override void DeleteValue(string subkey, string value)
        {
            DeleteValue(subkey, value, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.DeleteKey(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <inheritdoc cref="IRegistryAccess.DeleteKey(string, string)"/>
        public override void DeleteKey(string subkey, string key)
        {
            SetRootKey(key);
            subkey = subkey ?? string.Empty;
            // The provider's result is discarded here as well. An empty subkey is passed on as an
            // empty string.
            _registryProvider.DeleteKey(subkey);
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.DeleteKey(string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <inheritdoc cref="IRegistryAccess.DeleteKey(string)"/>
        public override void DeleteKey(string subkey)
        {
            DeleteKey(subkey, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.EnumValue(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumValue(string, string)"/>
        public override string[] EnumValue(string subkey, string key)
        {
            SetRootKey(key);
            subkey = subkey ?? string.Empty;

            string[] valueNames;
            // The status returned by the provider is ignored. Callers receive whatever array the
            // provider assigned to the out parameter.
            _registryProvider.GetValueNames(subkey, out valueNames);
            return valueNames;
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.EnumValue(string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumValue(string)"/>
        public override string[] EnumValue(string subkey)
        {
            return EnumValue(subkey, "");
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.EnumKey(string, string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <param name="key"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumKey(string, string)"/>
        public override string[] EnumKey(string subkey, string key)
        {
            SetRootKey(key);
            subkey = subkey ?? string.Empty;

            string[] subkeyNames;
            _registryProvider.GetSubkeyNames(subkey, out subkeyNames);
            return subkeyNames;
        }

        /// <summary>
        /// See <see cref="IRegistryAccess.EnumKey(string)"/>
        /// </summary>
        /// <param name="subkey"></param>
        /// <returns></returns>
        /// <inheritdoc cref="IRegistryAccess.EnumKey(string)"/>
        public override string[] EnumKey(string subkey)
        {
            // Unlike the other short overloads, this one passes DefaultKey explicitly. SetRootKey
            // resolves "" to the same key, so both forms select the same target.
            return EnumKey(subkey, DefaultKey);
        }

        #region Renlarex specific extensions

        /// <summary>
        /// Reads an encrypted string value from the remote registry. The secret is used for encryption and decryption.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>Settings value.</returns>
        public string QuerySecureValueString(string subkey, string value, string secret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            string dataS;
            // Failure returns string.Empty, not a caller-supplied default, so a stored empty
            // string and a failed read look the same.
            if (_registryProvider.ReadSecureStringValue(subkey, value, secret, out dataS) == RemoteRegistryResult.Success)
                return dataS;
            return string.Empty;
        }

        /// <summary>
        /// Reads an encrypted string value from the remote registry. The secret is used for encryption and decryption.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <returns>Settings value.</returns>
        public string QuerySecureValueString(string subkey, string value, string secret)
        {
            return QuerySecureValueString(subkey, value, secret, string.Empty);
        }

        /// <summary>
        /// Writes an encrypted value to the remote registry. The secret is used for encryption and decryption.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <param name="data">Data to store in the registry.</param>
        /// <param name="key">Registry key.</param>
        public void SetSecureValue(string subkey, string value, string secret, string data, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            // A failed encrypted write throws with error code 1001, as the string SetValue does.
            RemoteRegistryResult result = _registryProvider.WriteSecureStringValue(subkey, value, secret, data);
            if (result != RemoteRegistryResult.Success)
                throw new SettingsAccessException(string.Format(CultureInfo.InvariantCulture,
                                                                Properties.Resources.SettingsAccessExceptionWriteError,
                                                                "RemoteRegistry",
                                                                key + @"\" + subkey + @"\" + value),
                                                  1001);
        }

        /// <summary>
        /// Writes an encrypted value to the remote registry. The secret is used for encryption and decryption.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <param name="data">Data to store in the registry.</param>
        public void SetSecureValue(string subkey, string value, string secret, string data)
        {
            SetSecureValue(subkey, value, secret, data, string.Empty);
        }

        /// <summary>
        /// Deletes an encrypted value from the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to be deleted.</param>
        /// <param name="secret">Secret itendend for decryption. If this is wrong the function will fail.</param>
        /// <param name="key">Registry key.</param>
        public void DeleteSecureValue(string subkey, string value, string secret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            // The delete result is discarded.
            _registryProvider.DeleteSecureValue(subkey, value, secret);
        }

        /// <summary>
        /// Deletes an encrypted value from the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to be deleted.</param>
        /// <param name="secret">Secret itendend for decryption. If this is wrong the function will fail.</param>
        public void DeleteSecureValue(string subkey, string value, string secret)
        {
            DeleteSecureValue(subkey, value, secret, string.Empty);
        }

        /// <summary>
        /// Returns whether a secured value exists in teh remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Secret used for encryption and decryption.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True: value exists. False, registry key or value name does not exist.</returns>
        public bool SecureValueExists(string subkey, string value, string secret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            int result;
            // A provider failure counts as "does not exist".
            if (_registryProvider.SecureValueExists(subkey, value, secret, out result) != RemoteRegistryResult.Success)
                return false;
            // Only a flag of exactly -1 means true. Any other flag value, for example 0 or 1, is
            // reported as false.
            return result == -1;
        }

        /// <summary>
        /// Returns whether a secured value exists in teh remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Secret used for encryption and decryption.</param>
        /// <returns>True: value exists. False, registry key or value name does not exist.</returns>
        public bool SecureValueExists(string subkey, string value, string secret)
        {
            return SecureValueExists(subkey, value, secret, string.Empty);
        }


        /// <summary>
        /// Reads an protected string value from the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>Settings value.</returns>
        public string QueryProtectedValueString(string subkey, string value, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            string dataS;
            // Protected reads take no secret, unlike QuerySecureValueString. As with the secure
            // read, failure and a stored empty string both return string.Empty.
            if (_registryProvider.ReadProtectedStringValue(subkey, value, out dataS) == RemoteRegistryResult.Success)
                return dataS;
            return string.Empty;
        }

        /// <summary>
        /// Reads an protected string value from the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <returns>Settings value.</returns>
        public string QueryProtectedValueString(string subkey, string value)
        {
            return QueryProtectedValueString(subkey, value, string.Empty);
        }

        /// <summary>
        /// Writes an protected value to the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <param name="data">Data to store in the registry.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True, if the write is successful. False, otherwise.</returns>
        public bool SetProtectedValue(string subkey, string value, string secret, string data, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            // Write failures are reported through the return value rather than by throwing.
            return _registryProvider.WriteProtectedStringValue(subkey, value, secret, data) == RemoteRegistryResult.Success;
        }

        /// <summary>
        /// Writes an protected value to the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name. Use an empty string for the (Default) value.</param>
        /// <param name="secret">Secret used for encryption of the data.</param>
        /// <param name="data">Data to store in the registry.</param>
        /// <returns>True, if the write is successful. False, otherwise.</returns>
        public bool SetProtectedValue(string subkey, string value, string secret, string data)
        {
            return SetProtectedValue(subkey, value, secret, data, string.Empty);
        }

        /// <summary>
        /// Deletes a small protected value from a protected registry space in the remote registry. 
        /// Large protected values can be deleted only once all signatures have been removed using 
        /// <see cref="DeleteSignature(string,string,string)"/> 
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to be deleted.</param>
        /// <param name="secret">Secret itendend for decryption. If this is wrong the function will fail.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True, if the write is successful. False, otherwise.</returns>
        public bool DeleteProtectedValue(string subkey, string value, string secret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            return _registryProvider.DeleteProtectedValue(subkey, value, secret) == RemoteRegistryResult.Success;
        }

        /// <summary>
        /// Deletes a small protected value from a protected registry space in the remote registry. 
        /// Large protected values can be deleted only once all signatures have been removed using 
        /// <see cref="DeleteSignature(string,string,string)"/> 
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to be deleted.</param>
        /// <param name="secret">Secret itendend for decryption. If this is wrong the function will fail.</param>
        /// <returns>True, if the write is successful. False, otherwise.</returns>
        public bool DeleteProtectedValue(string subkey, string value, string secret)
        {
            return DeleteProtectedValue(subkey, value, secret, string.Empty);
        }

        /// <summary>
        /// Returns whether a protected value exists in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True: value exists. False, registry key or value name does not exist.</returns>
        public bool ProtectedValueExists(string subkey, string value, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            int result;
            if (_registryProvider.ProtectedValueExists(subkey, value, out result) != RemoteRegistryResult.Success)
                return false;
            return result == -1;
        }

        /// <summary>
        /// Returns whether a protected value exists in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <returns>True: value exists. False, registry key or value name does not exist.</returns>
        public bool ProtectedValueExists(string subkey, string value)
        {
            return ProtectedValueExists(subkey, value, string.Empty);
        }

        /// <summary>
        /// Returns whether a protected value exists, is signed and accessable in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Secret used for decryption of the protected value.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True, if the protected value exists, is signed, decryptable and the hash matches. False otherwise.</returns>
        public bool ProtectedValueAccessable(string subkey, string value, string secret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            int result;
            if (_registryProvider.ProtectedValueAccessable(subkey, value, secret, out result) != RemoteRegistryResult.Success)
                return false;
            return result == -1;
        }

        /// <summary>
        /// Returns whether a protected value exists, is signed and accessable in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Secret used for decryption of the protected value.</param>
        /// <returns>True, if the protected value exists, is signed, decryptable and the hash matches. False otherwise.</returns>
        public bool ProtectedValueAccessable(string subkey, string value, string secret)
        {
            return ProtectedValueAccessable(subkey, value, secret, string.Empty);
        }

        /// <summary>
        /// Changes the secret of a protected value found in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Existing secret.</param>
        /// <param name="intendedSecret">New secret.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True, if the process succeeded. False otherwise. If an error occurs the current protected value will
        /// be deleted. It is recommended to back up the whole protected value if you have chnage critical protected values.</returns>
        public bool ChangeProtectedValueSecret(string subkey, string value, string secret, string intendedSecret, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref value);

            string protectedValue;
            // The read comes before the delete so that the current data is captured while the old
            // entry still exists. If the read fails, an empty string is carried forward, and the
            // entry is then rewritten under the new secret with empty data.
            if (_registryProvider.ReadProtectedStringValue(subkey, value, out protectedValue) != RemoteRegistryResult.Success)
                protectedValue = string.Empty;

            // The delete result is not checked. The write below runs even if this delete failed,
            // for example with a wrong secret.
            _registryProvider.DeleteProtectedValue(subkey, value, secret);
            // Success depends only on the write. A failure here leaves the old entry deleted, if
            // the delete above succeeded, and nothing written in its place.
            if (_registryProvider.WriteProtectedStringValue(subkey, value, intendedSecret, protectedValue) != RemoteRegistryResult.Success)
                return false;
            return true;
        }

        /// <summary>
        /// Changes the secret of a protected value found in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="value">Value name to check.</param>
        /// <param name="secret">Existing secret.</param>
        /// <param name="intendedSecret">New secret.</param>
        /// <returns>True, if the process succeeded. False otherwise. If an error occurs the current protected value will
        /// be deleted. It is recommended to back up the whole protected value if you have chnage critical protected values.</returns>
        public bool ChangeProtectedValueSecret(string subkey, string value, string secret, string intendedSecret)
        {
            return ChangeProtectedValueSecret(subkey, value, secret, intendedSecret, string.Empty);
        }

        /// <summary>
        /// Update a signature in a protected data in the remote registry. This function also takes care of the
        /// number of bytes sent to the function to prevent failures of <see cref="UpdateSignature"/>.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.
        /// True: The hash value isn't changed by this call to do an overall verification for protected data at the end.
        /// False: Update the hash value es well. In this case the overall protected data must be verified before.</param>
        /// <param name="name">Name of the signature to update.</param>
        /// <param name="data">Signature data buffer.</param>
        /// <param name="secret">Secret for encryption of the signature.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True if the signature has been updated successfully. False otherwise.</returns>
        public bool UpdateSignature(string subkey, string retainHashValue, string name, string data, string secret, string key)
        {
            SetRootKey(key);

            // retainHashValue goes through the same normalization as a value name: null and
            // "(Standard)" both become an empty string.
            HandleInput(ref subkey, ref retainHashValue);

            int handleResult;
            // This call uses the six-argument provider overload. The operation succeeds only when
            // the call succeeds and the out flag is -1.
            if (_registryProvider.UpdateSignature(subkey, retainHashValue, name, data, secret, out handleResult) != RemoteRegistryResult.Success)
                return false;

            return handleResult == -1;
        }

        /// <summary>
        /// Update a signature in a protected data in the remote registry. This function also takes care of the
        /// number of bytes sent to the function to prevent failures of <see cref="UpdateSignature"/>.
        /// Please take into account that updating a signature also decrements the hash range.
        /// </summary>
        /// <param name="subKey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.
        /// True: The hash value isn't changed by this call to do an overall verification for protected data at the end.
        /// False: Update the hash value es well. In this case the overall protected data must be verified before.</param>
        /// <param name="name">Name of the signature to update.</param>
        /// <param name="data">Signature data buffer.</param>
        /// <param name="secret">Secret for encryption of the signature.</param>
        /// <returns>True if the signature has been updated successfully. False otherwise.</returns>
        public bool UpdateSignature(string subKey, string retainHashValue, string name, string data, string secret)
        {
            return UpdateSignature(subKey, retainHashValue, name, data, secret, string.Empty);
        }

        /// <summary>
        /// Deletes a signature from a protected value in the remote registry.
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.
        /// True: The hash value isn't changed by this call to do an overall verification of the protected data at the end.
        /// False: Update the hash value as well. In this case the overall protected data must be verified before.</param>
        /// <param name="name">Name of the signature.</param>
        /// <param name="secret">Secret for encryption of the signature.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True if the signature has bean deleted successfully. False otherwise.</returns>
        /// <remarks>Please take into account that modifying the number of signatures also decrements or increments the hash
        /// range.</remarks>
        public bool DeleteSignature(string subkey, string retainHashValue, string name, string secret, string key)
        {
            SetRootKey(key);

            HandleInput(ref subkey, ref retainHashValue);
            int handleResult;
            // A delete is an UpdateSignature call with empty data and the extra argument set to
            // true. Success needs both a successful call and a flag of -1.
            if (_registryProvider.UpdateSignature(subkey, retainHashValue, name, string.Empty, secret, true, out handleResult) != RemoteRegistryResult.Success)
                return false;

            return handleResult == -1;
        }

        /// <summary>
        /// Deletes a signature from a protected value in the remote registry.
        /// </summary>
        /// <param name="subKey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.
        /// True: The hash value isn't changed by this call to do an overall verification of the protected data at the end.
        /// False: Update the hash value as well. In this case the overall protected data must be verified before.</param>
        /// <param name="name">Name of the signature.</param>
        /// <param name="secret">Secret for encryption of the signature.</param>
        /// <returns>True if the signature has bean deleted successfully. False otherwise.</returns>
        /// <remarks>Please take into account that modifying the number of signatures also decrements or increments the hash
        /// range.</remarks>
        public bool DeleteSignature(string subKey, string retainHashValue, string name, string secret)
        {
            return DeleteSignature(subKey, retainHashValue, name, secret, string.Empty);
        }

        /// <summary>
        /// Validates a signature in the remote registry. The signature can be an embedded signature or a NDS signature 
        /// <see cref="UpdateSignature"/>
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.</param>
        /// <param name="name">Name of the signature to check. If an affected signature is specified in a protected data the signature is not validated.</param>
        /// <param name="data">Copy of the data stored in protected space before.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True: the signature is valid. NonSignificantDataAffected signatures is returned as valid. False otherwise</returns>
        /// <remarks>Please take into account that validated signatures can be non significant data affected
        /// Signatures. If an affected signature has been specified, this function will not validate the signature and return false. Call the function again and
        /// specify the recent hash range where the data was validated.</remarks>
        public bool ValidateSignature(string subkey, string retainHashValue, string name, string data, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref retainHashValue);

            int verificationResult;
            // As with the other checks, only a successful call whose out flag is -1 counts as
            // valid.
            if (_registryProvider.ValidateSignature(subkey, retainHashValue, name, data, out verificationResult) != RemoteRegistryResult.Success)
                return false;

            return verificationResult == -1;
        }

        /// <summary>
        /// Validates a signature in the remote registry file. The signature can be an embedded signature or a NDS signature 
        /// <see cref="UpdateSignature"/>
        /// </summary>
        /// <param name="subKey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.
        /// True: The hash value isn't changed by this call to do an overall verification for protected data at the end.
        /// False: Update the hash value es well. In this case the overall protected data must be verified before.</param>
        /// <param name="name">Name of the signature to check. If an affected signature is specified in a protected data the signature is not validated.</param>
        /// <param name="data">Copy of the data of the protected value before.</param>
        /// <returns>True: the signature is valid. NonSignificantDataAffected signatures is returned as valid. False otherwise</returns>
        /// <remarks>Please take into account that validated signatures can be non significant data affected
        /// Signatures. If an affected signature has been specified, this function will not validate the signature and return false. Call the function again and
        /// specify the recent hash range where the data was validated.</remarks>
        public bool ValidateSignature(string subKey, string retainHashValue, string name, string data)
        {
            return ValidateSignature(subKey, retainHashValue, name, data, string.Empty);
        }

        /// <summary>
        /// Verifies a signature in the remote registry. The signature can be an embedded signature or a NDS signature 
        /// <see cref="UpdateSignature"/>
        /// <remarks>Please take into account that an overall verification is recommended after the functions 
        /// <see cref="RemoteRegistryProvider.UpdateSignature(string,string,string,string,string,bool,out int)"/> or
        /// <see cref="RemoteRegistryProvider.ValidateSignature(string,string,string,string,out int)"/> suceeded.</remarks>
        /// </summary>
        /// <param name="subkey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.</param>
        /// <param name="name">Name of the signature to check. If an affected signature is specified and was not validated before
        /// using <see cref="RemoteRegistryProvider.ValidateSignature(string,string,string,string,out int)"/> the signature is not verified. Specify an empty string
        /// instead.</param>
        /// <param name="key">Registry key.</param>
        /// <returns>True: the signature is valid. NonSignificantDataAffected signatures is returned as valid. False otherwise</returns>
        /// <remarks>Please take into account that verified signatures can be non significant data affected
        /// Signatures. If an affected signature has been specified, this function will not validate the signature and return false. Call the function again and
        /// set the retainHashValue parameter to false. The flag will be redirected to the affected signature.</remarks>
        public bool verifySignature(string subkey, string retainHashValue, string name, string key)
        {
            SetRootKey(key);
            HandleInput(ref subkey, ref retainHashValue);

            int verificationResult;
            // Same rule: any provider failure or any flag other than -1 returns false.
            if (_registryProvider.verifySignature(subkey, retainHashValue, name, out verificationResult) != RemoteRegistryResult.Success)
                return false;

            return verificationResult == -1;
        }

        /// <summary>
        /// Verifies a signature in the remote registry file. The signature can be an embedded signature or a NDS signature 
        /// <see cref="UpdateSignature"/>
        /// <remarks>Please take into account that an overall verification is recommended after the functions 
        /// <see cref="RemoteRegistryProvider.UpdateSignature(string,string,string,string,string,bool,out int)"/> or
        /// <see cref="RemoteRegistryProvider.ValidateSignature(string,string,string,string,out int)"/> suceeded.</remarks>
        /// </summary>
        /// <param name="subKey">Registry subkey.</param>
        /// <param name="retainHashValue">Retain the current hash value stored in protected registry space.</param>
        /// <param name="name">Name of the signature to check. If an affected signature is specified and was not validated before
        /// using <see cref="RemoteRegistryProvider.ValidateSignature(string,string,string,string,out int)"/> the signature is not verified. Specify an empty string
        /// instead.</param>
        /// <returns>True: the signature is valid. NonSignificantDataAffected signatures is returned as valid. False otherwise</returns>
        /// <remarks>Please take into account that verified signatures can be non significant data affected
        /// Signatures. If an affected signature has been specified, this function will not validate the signature and return false. Call the function again and
        /// set the retainHashValue parameter to false. The flag will be redirected to the affected signature.</remarks>
        public bool verifySignature(string subKey, string retainHashValue, string name)
        {
            return verifySignature(subKey, retainHashValue, name, string.Empty);
        }
        #endregion Renlarex specific extensions


        /// <summary>
        /// Normalizes names in place so that neither argument is null afterwards. For example,
        /// (null, null) becomes ("", "") and ("App", "(Standard)") becomes ("App", ""). The
        /// comparison is ordinal, so "(standard)" is kept as it is.
        /// </summary>
        private static void HandleInput(ref string subkey, ref string value)
        {
            subkey = subkey ?? string.Empty;

            if (value == null)
            {
                value = string.Empty;
                return;
            }

            if (value == RegDefault)
                value = string.Empty;
        }

        /// <summary>
        /// A null or empty key resolves to DefaultKey. SubKey is reassigned only when the resolved
        /// key differs ordinally from the last one. For example, with DefaultKey "Soft\App", the
        /// calls "", null and "Soft\App" reuse the current key. The call "Other" switches to that
        /// key, and the next "" switches back. "soft\app" also counts as a switch, because the
        /// comparison is case-sensitive.
        /// </summary>
        private void SetRootKey(string key)
        {
            string id = string.IsNullOrEmpty(key) ? DefaultKey : key;
            if (string.Compare(id, _currentKey, StringComparison.Ordinal) != 0)
            {
                _currentKey = id;
                _registryProvider.SubKey = _currentKey;
            }
        }


        /// <summary>
        /// Frees resources owned by the instance.
        /// </summary>
        /// <param name="disposing"></param>
        /// <inheritdoc cref="RegistryAccess.Dispose(bool)"/>
        protected override void Dispose(bool disposing)
        {
            // The flag makes every call after the first a no-op.
            if (!_disposed)
            {
                // If disposing equals true, dispose all managed and unmanaged resources.
                if (_registryProvider != null)
                {
                    _registryProvider.Dispose();
                    // Setting the field to null makes the RemoteRegistryProvider property return
                    // null after disposal.
                    _registryProvider = null;
                }


                // Indicate that the instance has been disposed.
                _disposed = true;
            }
        }
    }
}
