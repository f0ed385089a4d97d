using System.Diagnostics.CodeAnalysis;
using Renlarex.Core.Licensing;
using Renlarex.Core.Tools;
using Renlarex.Settings.OfficeLine;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// License storage on the remote machine
    /// </summary>
    public class LicenseDataStorageRemoteRegistry : LicenseDataStorage
    {
        private readonly string _subkey;
        private readonly string _value;
        /// <summary>
        /// Holds the last non-empty read and is cleared by Reset.
        /// </summary>
        private string _cachedData;

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseDataStorageRemoteRegistry"/> class 
        /// with defaults as for the application itself.
        /// </summary>
        [SuppressMessage("Microsoft.Globalization", "CA1303:DoNotPassLiteralsAsLocalizedParameters", MessageId = "License")]
        [SuppressMessage("Microsoft.Globalization", "CA1303:DoNotPassLiteralsAsLocalizedParameters", MessageId = "Key")]
        public LicenseDataStorageRemoteRegistry()
            : this("License", "Key")
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseDataStorageRemoteRegistry"/> class 
        /// with custom keys.
        /// </summary>
        /// <param name="subkey">license registry key</param>
        /// <param name="value">license registry key value</param>
        public LicenseDataStorageRemoteRegistry(string subkey, string value)
        {
            _subkey = subkey;
            _value = value;
        }

        /// <summary>
        /// Gets the license data.
        /// </summary>
        /// <returns>License</returns>
        public override string GetLicenseData()
        {
            // An empty or missing value is not cached, so the registry is queried again on each
            // call until a value exists.
            if (string.IsNullOrEmpty(_cachedData))
            {
                _cachedData = ConversionHelper.ToString(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(
                        _subkey, _value, ""));
            }

            return _cachedData;
        }

        /// <summary>
        /// Resets the cache of license data
        /// </summary>
        public override void Reset()
        {
            base.Reset();
            // If this were not cleared after a write, GetLicenseData would keep returning the
            // previous license text.
            _cachedData = null;
        }

        /// <summary>
        /// Writes the license data.
        /// </summary>
        /// <param name="license">license</param>
        [SuppressMessage("Microsoft.Globalization", "CA1303:DoNotPassLiteralsAsLocalizedParameters", MessageId = "Key")]
        protected override void WriteLicenseData(string license)
        {
            // Writes do not update _cachedData; callers reset the storage afterwards, as
            // LicenseAdapter does.
            ConfigurationService.ConfigurationAccess.RemoteRegistry.SetValue(_subkey, _value, license);
        }
    }
}
