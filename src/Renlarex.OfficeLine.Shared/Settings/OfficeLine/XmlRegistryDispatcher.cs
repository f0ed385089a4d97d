/*
 * Sends every registry-style call to one of two IRegistryAccess implementations, chosen from the
 * key argument alone. Calls with no key, and keys that contain dispatchedPath, go to the
 * configuration strategy; any other key goes to the registry strategy. Overloads without a key
 * pass null, so they always use the configuration strategy, and key, subkey and value are
 * forwarded unchanged.
 */
using System;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Settings.OfficeLine
{
    public class XmlRegistryDispatcher : IRegistryAccess
    {
        #region Constants and Enums
        /// <summary>
        /// Matched as a substring once backslashes become slashes. Because of the trailing slash, a
        /// key must continue past the application name to match, and the comparison is
        /// case-sensitive.
        /// </summary>
        private static readonly string dispatchedPath = "/Contoso/" +
                                                        CommonConstants.InternalApplicationName + "/";
        #endregion

        #region Fields
        /// <summary>
        /// Receives calls with no key or with a key that contains dispatchedPath.
        /// </summary>
        private readonly IRegistryAccess _configAccessStrategy;
        /// <summary>
        /// Receives calls with every other key.
        /// </summary>
        private readonly IRegistryAccess _registryAccessStrategy;
        #endregion

        #region Public methodes
        public XmlRegistryDispatcher(IRegistryAccess configAccessStrategy, IRegistryAccess registryAccessStrategy)
        {
            _configAccessStrategy = configAccessStrategy;
            _registryAccessStrategy = registryAccessStrategy;
        }
        #endregion

        #region call overloads

        /// <summary>
        /// For example, a backslash key that ends in the dispatched path plus a subkey name matches
        /// after conversion and goes to the configuration strategy. A key that stops right at the
        /// application name lacks the trailing slash, and one written in other letter case does not
        /// match; both go to the registry strategy.
        /// </summary>
        private IRegistryAccess CurrentAccessStrategy(string  key)
        {
            if (string.IsNullOrEmpty(key) )
            {
                return _configAccessStrategy;
            }

            // Only the local copy is converted; the chosen strategy receives the key as the caller
            // wrote it.
            key = key.Replace("\\", "/");
            if (key.Contains(dispatchedPath))
            {
                return _configAccessStrategy;
            }

            return _registryAccessStrategy;
        }

        #region Query overloads
        public object QueryValue(string subkey, string value, object defaultValue, string key)
        {
            // The strategy is chosen again on every call, so calls with different keys may end up
            // in different stores.
            return CurrentAccessStrategy(key).QueryValue(subkey, value, defaultValue, key);
        }

        public object QueryValue(string subkey, string value, object defaultValue)
        {
            return QueryValue(subkey, value, defaultValue, null);
        }

        public string QueryValueString(string subkey, string value, string defaultValue, string key)
        {
            return CurrentAccessStrategy(key).QueryValueString(subkey, value, defaultValue, key);
        }

        public string QueryValueString(string subkey, string value, string defaultValue)
        {
            return QueryValueString(subkey, value, defaultValue, null);
        }

        public int QueryValueInt32(string subkey, string value, int defaultValue, string key)
        {
            return CurrentAccessStrategy(key).QueryValueInt32(subkey, value, defaultValue, key);
        }

        public int QueryValueInt32(string subkey, string value, int defaultValue)
        {
            return QueryValueInt32(subkey, value, defaultValue, null);
        }
        #endregion

        #region Update overloads

        public void SetValue(string subkey, string value, int data, string key)
        {
            CurrentAccessStrategy(key).SetValue(subkey, value, data, key);
        }

        public void SetValue(string subkey, string value, int data)
        {
            // The null key sends this call to the configuration strategy.
            SetValue(subkey, value, data, null);
        }

        public void SetValue(string subkey, string value, string data, string key)
        {
            CurrentAccessStrategy( key).SetValue(subkey, value, data, key);
        }

        public void SetValue(string subkey, string value, string data)
        {
            SetValue(subkey, value, data, null);
        }

        #endregion

        #region Delete overloads

        public void DeleteValue(string subkey, string value, string key)
        {
            CurrentAccessStrategy(key).DeleteValue(subkey, value, key);
        }

        public void DeleteValue(string subkey, string value)
        {
            DeleteValue(subkey, value, null);
        }

        public void DeleteKey(string subkey, string key)
        {
            CurrentAccessStrategy(key).DeleteKey(subkey, key);
        }

        public void DeleteKey(string subkey)
        {
            DeleteKey(subkey, null);
        }
        #endregion

        #region Enum overloads
        public string[] EnumValue(string subkey, string key)
        {
            return CurrentAccessStrategy(key).EnumValue(subkey, key);
        }

        public string[] EnumValue(string subkey)
        {
            return EnumValue(subkey, null);
        }


        public string[] EnumKey(string subkey, string key)
        {
            return CurrentAccessStrategy(key).EnumKey(subkey, key);
        }

        public string[] EnumKey(string subkey)
        {
            return EnumKey(subkey, null);
        }
        #endregion

        #endregion

        /// <summary>
        /// The two strategies belong to the caller that passed them in and are not disposed here.
        /// </summary>
        public void Dispose()
        {
        }
    }
}
