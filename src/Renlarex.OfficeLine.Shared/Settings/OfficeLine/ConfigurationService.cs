/*
 * Holds the process-wide settings entry point and works out which application database file to
 * use. A ConfigurationAccess for the internal application name and version is created on first use
 * and shared by every member, and CommonSettings is built on that same instance. The database path
 * starts from the name in CommonSettings, can be renamed to a custom file in the same folder, and
 * gets the user's language appended when a file for that language exists and the license accepts
 * it. Dispose releases the access object, so the next use creates a new one.
 */
using System;
using System.IO;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using static Renlarex.Licensing.OfficeLine.LicenseService;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Properties;

namespace Renlarex.Settings.OfficeLine
{
    public static class ConfigurationService
    {
        private static ConfigurationAccess _configurationAccess;
        private static CommonSettings _commonSettings;

        #region Properties
        public static IConfigurationAccess ConfigurationAccess
        {
            get { return ConfigurationAccessFactory; }
        }

        /// <summary>
        /// Creates the shared instance on first read; every other member goes through this
        /// property, so the object exists before any call is forwarded.
        /// </summary>
        private static ConfigurationAccess ConfigurationAccessFactory
        {
            get
            {
                if (_configurationAccess == null)
                {
                    _configurationAccess = new ConfigurationAccess(CommonConstants.InternalApplicationName,
                        CommonConstants.InternalApplicationVersion);
                }
                return _configurationAccess;
            }
        }

        public static CommonSettings CommonSettings
        {
            get
            {
                if (_commonSettings == null)
                {
                    _commonSettings = new CommonSettings(ConfigurationAccessFactory);
                }
                return _commonSettings;
            }
        }
        #endregion

        public static string GetApplicationDataPath(bool allUsers)
        {
            return ConfigurationAccessFactory.GetApplicationDataPath(allUsers);
        }

        public static string GetConfigFileName(bool allUsers)
        {
            return ConfigurationAccessFactory.GetConfigFileName(allUsers);
        }

        public static string GetConfigFileName(bool allUsers, bool createIfNotExist)
        {
            return ConfigurationAccessFactory.GetConfigFileName(allUsers, createIfNotExist);
        }

        /// <summary>
        /// invalidLicense is true only when the license rejects the language that GetUserLanguage
        /// found; the result is then empty, so callers fall back to the base database name.
        /// </summary>
        public static string GetValidatedUserLanguage(ApplicationToken applicationToken, string customApplicationDb, out bool invalidLicense)
        {
            string userLanguage = GetUserLanguage(applicationToken, customApplicationDb);

            if (LicenseInfo.ValidateUserLanguage(userLanguage))
            {
                invalidLicense = false;
                return userLanguage;
            }
            invalidLicense = true;
            return string.Empty;
        }

        /// <summary>
        /// Returns the Windows default language id only when a database file with that id appended
        /// exists; the id "07" and a missing file both give the empty string.
        /// </summary>
        public static string GetUserLanguage(ApplicationToken applicationToken, string customApplicationDb)
        {
            string windowsLanguage = WindowsApi.GetUserDefaultLanguageMainId();
            if (StringHelper.EqualsIgnCase(windowsLanguage, "07"))
            {
                return string.Empty;
            }

            // falls HWP Datenbank nicht vorhanden, wird eine 'leere' Aktionsdatenbank genommen 
            if (!File.Exists(GetApplicationDatabaseFullPath(applicationToken, customApplicationDb, windowsLanguage)))
            {
                return string.Empty;
            }
    
            return windowsLanguage;
        }

        public static string GetApplicationDatabaseFullPath(ApplicationToken applicationToken, string customApplicationDb)
        {
            bool invalidLicense;
            string userLanguage = GetValidatedUserLanguage(applicationToken, customApplicationDb, out invalidLicense);
            return GetApplicationDatabaseFullPath(applicationToken, customApplicationDb, userLanguage);
        }

        /// <summary>
        /// Builds the path in three steps: base name, optional custom file name, optional language
        /// suffix before the extension. For example, with base C:\Data\App.mdb, custom name Alt.mdb
        /// and language 09 it yields C:\Data\Alt09.mdb, and with an empty language C:\Data\Alt.mdb.
        /// </summary>
        public static string GetApplicationDatabaseFullPath(ApplicationToken applicationToken, string customApplicationDb, string userLanguage)
        {
            if (applicationToken == null)
            {
                throw new ArgumentNullException("applicationToken");
            }

            string applicationDatabaseFullPath = CommonSettings.GetApplicationDatabaseName(applicationToken);
            if (!string.IsNullOrEmpty(customApplicationDb))
            {
                applicationDatabaseFullPath = Path.Combine(Path.GetDirectoryName(applicationDatabaseFullPath), customApplicationDb);
            }


            if (string.IsNullOrEmpty(userLanguage))
            {
                return applicationDatabaseFullPath;
            }

            string extension = Path.GetExtension(applicationDatabaseFullPath);
            string filebase = Path.GetFileNameWithoutExtension(applicationDatabaseFullPath);
            applicationDatabaseFullPath = Path.Combine(Path.GetDirectoryName(applicationDatabaseFullPath), filebase) + userLanguage + extension;

            return applicationDatabaseFullPath;
        }

        public static string GetCustomApplicationDatabaseName(IClientCallback clientCallback)
        {
            if (clientCallback == null)
            {
                return string.Empty;
            }

            // The custom database name comes from the client's KHKAppDevice property; a null
            // callback means no custom name.
            return ConversionHelper.ToString(clientCallback.GetProperty("KHKAppDevice"));
        }

        /// <summary>
        /// The common settings are checked by the access object first; a missing server name then
        /// raises SettingsAccessException.
        /// </summary>
        public static void ValidateSettings()
        {
            ConfigurationAccessFactory.ValidateCommonSettings();
 
            if (string.IsNullOrEmpty(CommonSettings.ServerName))
            {
                throw new SettingsAccessException(Resources.SettingsMissingServerName);
            }
        }

        /// <summary>
        /// Releases and forgets the shared access object, so the next member that needs it creates
        /// a fresh one.
        /// </summary>
        public static void Dispose()
        {
            if (_configurationAccess != null)
            {
                _configurationAccess.Dispose();
                _configurationAccess = null;
            }
        }
    }
}
