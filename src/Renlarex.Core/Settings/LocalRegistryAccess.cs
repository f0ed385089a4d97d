namespace Renlarex.Core.Settings
{
    using System;
    using System.Globalization;
    using Microsoft.Win32;
    using Renlarex.Core.SystemUtilities;
    using Renlarex.Core.Tools;

    using SRProps = Renlarex.Core.Properties.Resources;

    /// <summary>
    /// Access of local registry.
    /// </summary>
    public class LocalRegistryAccess : RegistryAccess
    {
        /// <summary>
        /// Passed to every delete call on the change provider.
        /// </summary>
        private const bool DeleteSageELBELOROnly = true;
        private LocalRegistryChangeProvider _sysUtilsRegistry;
        private readonly string _rootKeyHandle = "HKEY_LOCAL_MACHINE";
        private Boolean _disposed;

        /// <summary>
        /// Initializes a new instance of the <see cref="LocalRegistryAccess" /> class.
        /// </summary>
        /// <param name="rootKey">The root key.</param>
        /// <param name="defaultKey">The default key.</param>
        public LocalRegistryAccess(RegistryKey rootKey, string defaultKey)
            : base(rootKey, defaultKey)
        {
            // Only CurrentUser maps to its handle name; any other root key is handled as local
            // machine by the change provider.
            _rootKeyHandle = this.GetRootKeyHandle();
            _sysUtilsRegistry = new LocalRegistryChangeProvider();
        }

        #region GetValue

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <param name="key">The key.</param>
        /// <returns>Requestd value.</returns>
        public override object QueryValue(string subkey, string value, object defaultValue, string key)
        {
            return this.DoQueryValue(key, subkey, value, defaultValue);
        }

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <returns>
        /// Requestd value.
        /// </returns>
        public override object QueryValue(string subkey, string value, object defaultValue)
        {
            return this.DoQueryValue(DefaultKey, subkey, value, defaultValue);
        }

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <param name="key">The key.</param>
        /// <returns>Requestd value.</returns>
        public override string QueryValueString(string subkey, string value, string defaultValue, string key)
        {
            return ConversionHelper.ToString(this.DoQueryValue(key, subkey, value, defaultValue));
        }

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <returns>
        /// Requestd value.
        /// </returns>
        public override string QueryValueString(string subkey, string value, string defaultValue)
        {
            return this.QueryValueString(subkey, value, defaultValue, DefaultKey);
        }

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <param name="key">The key.</param>
        /// <returns>Requestd value.</returns>
        public override int QueryValueInt32(string subkey, string value, int defaultValue, string key)
        {
            return ConversionHelper.ToInt32(this.DoQueryValue(key, subkey, value, defaultValue));
        }

        /// <summary>
        /// Gets the value from registry.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="defaultValue">The default value.</param>
        /// <returns>Requestd value.</returns>
        public override int QueryValueInt32(string subkey, string value, int defaultValue)
        {
            return this.QueryValueInt32(subkey, value, defaultValue, DefaultKey);
        }

        #endregion

        #region SetValue

        /// <summary>
        /// Sets the registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value name.</param>
        /// <param name="data">The data.</param>
        /// <param name="key">The key.</param>
        public override void SetValue(string subkey, string value, int data, string key)
        {
            this.DoSetValue(subkey, value, data, key);
        }

        /// <summary>
        /// Sets the registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value name.</param>
        /// <param name="data">The data.</param>
        public override void SetValue(string subkey, string value, int data)
        {
            this.DoSetValue(subkey, value, data, DefaultKey);
        }

        /// <summary>
        /// Sets the registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value name.</param>
        /// <param name="data">The data.</param>
        /// <param name="key">The key.</param>
        public override void SetValue(string subkey, string value, string data, string key)
        {
            this.DoSetValue(subkey, value, data, key);
        }

        /// <summary>
        /// Sets the registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value name.</param>
        /// <param name="data">The data.</param>
        public override void SetValue(string subkey, string value, string data)
        {
            this.DoSetValue(subkey, value, data, DefaultKey);
        }

        #endregion

        #region DeleteValue/Key

        /// <summary>
        /// Deletes a registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        /// <param name="key">The key.</param>
        public override void DeleteValue(string subkey, string value, string key)
        {
            // A null value name becomes empty, meaning the default value of the key.
            HandleValue(ref value);
            _sysUtilsRegistry.RegDeleteValue(_rootKeyHandle, GetCompletedKey(key, subkey), value, DeleteSageELBELOROnly);
        }

        /// <summary>
        /// Deletes a registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="value">The value.</param>
        public override void DeleteValue(string subkey, string value)
        {
            this.DeleteValue(subkey, value, DefaultKey);
        }

        /// <summary>
        /// Deletes a registry key and all sub keys.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="key">The key.</param>
        public override void DeleteKey(string subkey, string key)
        {
            _sysUtilsRegistry.RegDeleteKey(_rootKeyHandle, GetCompletedKey(key, subkey), DeleteSageELBELOROnly);
        }

        /// <summary>
        /// Deletes a registry value.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        public override void DeleteKey(string subkey)
        {
            this.DeleteKey(subkey, DefaultKey);
        }

        #endregion

        #region EnumValue

        /// <summary>
        /// Enums the registry values inside subkey.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="key">The key.</param>
        /// <returns>String array with all names.</returns>
        public override string[] EnumValue(string subkey, string key)
        {
            return DoEnumValue(key, subkey);
        }

        /// <summary>
        /// Enums the registry values inside subkey.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <returns>String array with all names.</returns>
        public override string[] EnumValue(string subkey)
        {
            return this.EnumValue(subkey, DefaultKey);
        }

        /// <summary>
        /// Enums the registry values inside subkey.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <param name="key">The key.</param>
        /// <returns>String array with all names.</returns>
        public override string[] EnumKey(string subkey, string key)
        {
            return DoEnumKey(key, subkey);
        }

        /// <summary>
        /// Enums the registry values inside subkey.
        /// </summary>
        /// <param name="subkey">The subkey.</param>
        /// <returns>String array with all names.</returns>
        public override string[] EnumKey(string subkey)
        {
            return this.EnumKey(subkey, DefaultKey);
        }

        #endregion

        private object DoQueryValue(string key, string subkey, string value, object defaultValue)
        {
            string completedKey = GetCompletedKey(key, subkey);
            HandleValue(ref value);

            object retVal;
            // Reads go through the .NET RegistryKey, while writes and deletes go through the
            // change provider with the handle name, so both must point at the same root.
            using (RegistryKey subKey = RootKey.OpenSubKey(completedKey))
            {
                if (subKey == null)
                {
                    retVal = defaultValue;
                }
                else
                {
                    retVal = subKey.GetValue(value, defaultValue);
                    subKey.Close();
                }
            }

            return retVal;
        }

        private void DoSetValue(string subkey, string value, object data, string key)
        {
            string completedKey = GetCompletedKey(key, subkey);
            HandleValue(ref value);

            // Creates the key path if missing, then writes; either step returning nonzero raises
            // the exception.
            int retVal = _sysUtilsRegistry.RegCreateKey(_rootKeyHandle, completedKey, (long) Keyaccess.KEY_ALL_ACCESS);
            if (retVal == 0)
            {
                retVal = _sysUtilsRegistry.RegSetValue(_rootKeyHandle, completedKey, value, data);
            }

            if (retVal != 0)
            {
                // The message names HKLM even when the root key is the current user.
                throw new SettingsAccessException(
                    string.Format(
                        CultureInfo.InvariantCulture,
                        SRProps.SettingsAccessExceptionWriteError, 
                        "Registry HKLM",
                        completedKey + "/" + value), 1001);
            }
        }

        private string[] DoEnumKey(string key, string subkey)
        {
            string completedKey = GetCompletedKey(key, subkey);

            // Returns null, not an empty array, when the key does not exist; callers test for
            // null.
            string[] retVal = null;
            using (RegistryKey enumKey = RootKey.OpenSubKey(completedKey))
            {
                if (enumKey != null)
                {
                    retVal = enumKey.GetSubKeyNames();
                    enumKey.Close();
                }
            }

            return retVal;
        }

        private string[] DoEnumValue(string key, string subkey)
        {
            string completedKey = GetCompletedKey(key, subkey);

            string[] retVal = null;
            using (RegistryKey enumKey = RootKey.OpenSubKey(completedKey))
            {
                if (enumKey != null)
                {
                    retVal = enumKey.GetValueNames();
                    enumKey.Close();
                }
            }

            return retVal;
        }

        /// <summary>
        /// Trailing backslashes are trimmed so joins give a single separator, e.g. key "A\\" and
        /// subkey "B\\" give "A\\B"; an empty side returns the other unchanged.
        /// </summary>
        private static string GetCompletedKey(string key, string subkey)
        {
            subkey = (subkey ?? string.Empty).TrimEnd('\\');
            key = (key ?? string.Empty).TrimEnd(new char[] {'\\'});

            if (key.Length == 0)
            {
                return subkey;
            }

            if (subkey.Length == 0)
            {
                return key;
            }

            return key + "\\" + subkey;
        }

        private static void HandleValue(ref string value)
        {
            if (value == null)
            {
                value = string.Empty;
                return;
            }

            // The name in RegDefault, compared ignoring case, maps to the empty name, which
            // addresses the key's default value.
            if (string.Compare(value, RegDefault, StringComparison.OrdinalIgnoreCase) == 0)
            {
                value = string.Empty;
            }
        }

        private string GetRootKeyHandle()
        {
            if (RootKey == Microsoft.Win32.Registry.CurrentUser)
            {
                return "HKEY_CURRENT_USER";
            }

            return "HKEY_LOCAL_MACHINE";
        }

        #region IDisposable Members

        /// <summary>
        /// Disposes this instance and frees resources.
        /// </summary>
        /// <param name="disposing">if set to <c>true</c> [disposing].</param>
        protected override void Dispose(bool disposing)
        {
            // Disposing twice is ignored; the disposing flag is not checked, so the provider is
            // released on either path.
            if (!this._disposed)
            {
                if (_sysUtilsRegistry != null)
                {
                    _sysUtilsRegistry.Dispose();
                    _sysUtilsRegistry = null;
                }

                _disposed = true;
            }
        }

        #endregion
    }
}
