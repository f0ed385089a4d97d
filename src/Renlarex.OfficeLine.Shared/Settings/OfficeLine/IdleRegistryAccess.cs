/*
 * An IRegistryAccess that holds no data. Every delete and set call does nothing, every enumeration
 * returns a new empty array, and every query hands back the default it was given.
 * ConfigurationAccess uses it for the per-user config and per-user registry when IsServer is true,
 * so per-user settings in a server process always read as their defaults.
 */
using Renlarex.Core.Settings;

namespace Renlarex.Settings.OfficeLine
{
    public class IdleRegistryAccess : IRegistryAccess
    {
        public void Dispose()
        {
        }

        public void DeleteKey(string subkey)
        {
        }

        public void DeleteKey(string subkey, string key)
        {
        }

        public void DeleteValue(string subkey, string value)
        {
        }

        public void DeleteValue(string subkey, string value, string key)
        {
        }

        public string[] EnumKey(string subkey)
        {
            // A fresh empty array rather than null, so callers can iterate without a null check.
            return new string[0];
        }

        public string[] EnumKey(string subkey, string key)
        {
            return new string[0];
        }

        public string[] EnumValue(string subkey)
        {
            return new string[0];
        }

        public string[] EnumValue(string subkey, string key)
        {
            return new string[0];
        }

        /// <summary>
        /// The default comes back unchanged, even when it is null. Subkey and value are never
        /// looked at, so a query with default "" yields "".
        /// </summary>
        public object QueryValue(string subkey, string value, object defaultValue)
        {
            return defaultValue;
        }

        public object QueryValue(string subkey, string value, object defaultValue, string key)
        {
            return defaultValue;
        }

        /// <summary>
        /// Returns the default as given, e.g. 5 gives 5, whatever subkey or key is passed.
        /// </summary>
        public int QueryValueInt32(string subkey, string value, int defaultValue)
        {
            return defaultValue;
        }

        public int QueryValueInt32(string subkey, string value, int defaultValue, string key)
        {
            return defaultValue;
        }

        public string QueryValueString(string subkey, string value, string defaultValue)
        {
            return defaultValue;
        }

        public string QueryValueString(string subkey, string value, string defaultValue, string key)
        {
            return defaultValue;
        }

        /// <summary>
        /// Writes are discarded, so a later query for the same value still returns the caller's
        /// default.
        /// </summary>
        public void SetValue(string subkey, string value, string data)
        {
        }

        public void SetValue(string subkey, string value, string data, string key)
        {
        }

        public void SetValue(string subkey, string value, int data)
        {
        }

        public void SetValue(string subkey, string value, int data, string key)
        {
        }
    }
}
