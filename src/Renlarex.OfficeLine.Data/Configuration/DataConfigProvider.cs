using System;
using System.Globalization;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.Configuration
{
    /// <summary>
    /// Klasse Konfigurationsdatenmanager
    /// </summary>
    public static class DataConfigProvider
    {
        /// <summary>Gibt den lokalen Datenmanager für die Datenquelleneinstellungen zurück.</summary>
        /// <param name="applicationToken"></param>
        /// <param name="name"></param>
        /// <returns>DataSourceSettings</returns>
        /// <exception cref="System.ArgumentNullException">applicationToken; Es ist keine gültige Anwendung angemeldet.</exception>
        public static DataSourceSettings GetLocalDataSourceSettings(ApplicationToken applicationToken, string name)
        {
            // The indexer may reload the shared manager if the token differs from the last one
            // used.
            return GetLocalDataSourcesSettingsManager(applicationToken)[name];
        }

        /// <summary>
        /// Gibt den öffentlichen Datenmanager für die Datenquelleneinstellungen zurück.
        /// </summary>
        /// <param name="name"></param>
        /// <returns>DataSourceSettings</returns>
        public static DataSourceSettings GetPublicDataSourceSettings(string name)
        {
            return GetPublicDataSourcesSettingsManager[name];
        }

        /// <summary>
        /// Gibt die gemeinsamen Datenverbindungseinstellungen zurück.
        /// </summary>
        /// <returns>DataConnectionSettings</returns>
        public static DataConnectionSettings GetConnectionSettings()
        {
            // The values are read from the machine configuration and default to 60 and 600 when
            // absent.
            return new DataConnectionSettings
            {
                DefaultTimeout = Convert.ToInt32(ConfigurationAccess.LocalMachineConfig.QueryValue("Options", "Timeout", 60), CultureInfo.InvariantCulture),
                EnhancedTimeout = Convert.ToInt32(ConfigurationAccess.LocalMachineConfig.QueryValue("Options", "EnhancedTimeout", 600), CultureInfo.InvariantCulture)
            };
        }

        #region Properties

        /// <summary>
        /// Gibt den öffentlichen Datenmanager für die Datenquelleneinstellungen zurück.
        /// </summary>
        public static PublicDataSourcesSettingsManager GetPublicDataSourcesSettingsManager
        {
            get
            {
                // The manager is created and loaded once on first access and then cached for the
                // process.
                if (Equals(null, _publicDataSourcesSettingsManager))
                {
                    _publicDataSourcesSettingsManager = new PublicDataSourcesSettingsManager();
                    // Public data sources belong to no application, so no token is passed.
                    _publicDataSourcesSettingsManager.Load(null);
                }
                return _publicDataSourcesSettingsManager;
            }
        }
        private static PublicDataSourcesSettingsManager _publicDataSourcesSettingsManager;

        /// <summary>
        /// Gibt den lokalen Datenmanager für die Datenquelleneinstellungen zurück.
        /// </summary>
        /// <returns></returns>
        /// <exception cref="System.ArgumentNullException">applicationToken; Es ist keine gültige Anwendung angemeldet.</exception>
        public static LocalDataSourcesSettingsManager GetLocalDataSourcesSettingsManager(ApplicationToken applicationToken)
        {
            // One cached manager serves all applications; the first call creates and loads it.
            if (Equals(null, _localDataSourcesSettingsManager))
            {
                _localDataSourcesSettingsManager = new LocalDataSourcesSettingsManager();
                _localDataSourcesSettingsManager.Load(applicationToken);
            }
            else if (!_localDataSourcesSettingsManager.ApplicationToken.Equals(applicationToken))
            {
                _localDataSourcesSettingsManager.Load(applicationToken);
            }

            return _localDataSourcesSettingsManager;
        }

        private static LocalDataSourcesSettingsManager _localDataSourcesSettingsManager;

        #endregion Properties
    }
}
