using System;
using System.Globalization;
using Renlarex.Core.Licensing;
using Renlarex.Core.Settings;
using Renlarex.Settings.OfficeLine;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// License storage on the local machine
    /// </summary>
    public class LicenseDataStorageLocalRegistry : LicenseDataStorage
    {
        private readonly bool _allUsers;
        private readonly string _key;
        private readonly string _subkey;
        private readonly string _value;

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseDataStorageLocalRegistry"/> class 
        /// </summary>
        public LicenseDataStorageLocalRegistry(bool allUsers, string key, string subkey, string value)
        {
            _allUsers = allUsers;
            _key = key;
            _subkey = subkey;
            _value = value;
        }

        /// <summary>
        /// Gets the license data.
        /// </summary>
        /// <returns>License</returns>
        public override string GetLicenseData()
        {
            // Reads on every call without caching, and a missing value yields an empty string.
            // allUsers selects the local machine hive; otherwise the current user's hive is used.
            return Convert.ToString(RegistryAccess.QueryValue(_subkey, _value, "", _key), CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Writes the license data.
        /// </summary>
        /// <param name="license">license</param>
        protected override void WriteLicenseData(string license)
        {
            // Writes to the same hive, key and value that GetLicenseData reads.
            RegistryAccess.SetValue(_subkey, _value, license, _key);
        }

        private IRegistryAccess RegistryAccess
        {
            get
            {
                if (_allUsers)
                    return ConfigurationService.ConfigurationAccess.LocalMachineRegistry;
                return ConfigurationService.ConfigurationAccess.CurrentUserRegistry;
            }
        }

    }
}
