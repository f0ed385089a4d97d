/*
 * Stores data source settings in registry-style configuration, with one subkey per source under a
 * base path. Each subkey holds a named value for each field, plus a Mandators subkey with one
 * value per mandator id. The factory methods pick the store: the remote registry under
 * Admin\Datasources for common sources, or the local machine or current user configuration under
 * the application's Devices key. Fill enumerates the subkeys, builds each item with DoFill, lets
 * DataSourceSettingsLoading handlers veto it, and adds the rest. Insert, Update and Delete first
 * check Exists against the same subkey list. Mandant info is always read and written through the
 * remote registry, whatever store the adapter uses.
 */
using System;
using System.Globalization;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using CoreStringHelper = Renlarex.Core.Tools.StringHelper;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public class DataSourceSettingsRegistryAdapter : IDataSourcesSettingsAdapter
    {
        /// <summary>
        /// Value names under each source's subkey. DoWrite and DoFill share them, so renaming one
        /// changes where existing data is found.
        /// </summary>
        protected const string RegValueDescription = "Description";
        protected const string RegValueServerVersion = "ServerVersion";
        protected const string RegValueServerName = "ServerName";
        protected const string RegValueDBName = "DatabaseName";
        protected const string RegValueArgs = "Args";
        protected const string RegValueApplications = "Applications";
        protected const string RegValueStation = "Station";
        protected const string RegValueTag = "Tag";
        protected const string RegValueManInfo = "ManInfo";

        /// <summary>
        /// Gemeinsame Datenquellen
        /// </summary>
        private const string regTreeCommonDataSources = @"Admin\Datasources";

        /// <summary>
        /// Lokale Datenquellen von OfficeLine.exe oder OOMobile (noch) benutzt
        /// </summary>
        private const string regTreeLocalDataSources = @"{0}\Devices";

        /// <summary>
        /// Subkey under a source that holds one value per mandator: the value name is the id and
        /// the data is the description.
        /// </summary>
        private const string regKeyMandators = "Mandators";

        /// <summary>
        /// Selects which ConfigurationAccess store RegistryAccess returns; it is fixed at
        /// construction.
        /// </summary>
        private readonly RegistrySourceType _registrySourceType;

        /// <summary>
        /// Registry path under which each data source is one subkey.
        /// </summary>
        private readonly string _basePath;

        public static DataSourceSettingsRegistryAdapter CommonDataSourceSettingsAdapter()
        {
            return new DataSourceSettingsRegistryAdapter(RegistrySourceType.RemoteRegistry, regTreeCommonDataSources);
        }

        public static DataSourceSettingsRegistryAdapter LocalCommonDataSourceSettingsAdapter(ApplicationToken applicationToken)
        {
            return new DataSourceSettingsRegistryAdapter(RegistrySourceType.LocalMachineConfig, LocalDataSourceSettingsPath(applicationToken));
        }

        public static DataSourceSettingsRegistryAdapter LocalUserDataSourceSettingsAdapter(ApplicationToken applicationToken)
        {
            return new DataSourceSettingsRegistryAdapter(RegistrySourceType.CurrentUserConfig, LocalDataSourceSettingsPath(applicationToken));
        }

        private static string LocalDataSourceSettingsPath(ApplicationToken applicationToken)
        {
            // Example: a token named OfficeLine yields the path OfficeLine\Devices.
            return String.Format(CultureInfo.InvariantCulture, regTreeLocalDataSources, applicationToken.Name);
        }                

        public DataSourceSettingsRegistryAdapter(RegistrySourceType registrySourceType, string basePath)
        {
            _basePath = basePath;
            _registrySourceType = registrySourceType;
        }

        public enum RegistrySourceType
        {
            LocalMachineConfig,
            CurrentUserConfig,
            RemoteRegistry
        }

        /// <summary>
        /// Gets the registry access.
        /// </summary>
        /// <value>The registry access.</value>
        private IRegistryAccess RegistryAccess
        {
            get
            {
                // The store is looked up again on every access rather than held by this adapter.
                switch (_registrySourceType)
                {
                    case RegistrySourceType.LocalMachineConfig:
                        return ConfigurationAccess.LocalMachineConfig;
                    case RegistrySourceType.CurrentUserConfig:
                        return ConfigurationAccess.CurrentUserConfig;
                    case RegistrySourceType.RemoteRegistry:
                        return ConfigurationAccess.RemoteRegistry;
                    default:
                        return null;
                }
            }
        }


        /// <summary>
        /// Occurs when loading db settings.
        /// </summary>
        public event EventHandler<DataSourceSettingEventArgs> DataSourceSettingsLoading;

        /// <summary>
        /// Aufruf von <see cref="DataSourceSettingsLoading"/>
        /// </summary>
        /// <param name="item">The item.</param>
        /// <returns>
        /// 	<c>true</c> if loading of the current item should continue; otherwise <c>false</c>.
        /// </returns>
        protected bool OnDataSourceSettingLoading(DataSourceSettings item)
        {
            // With no subscribers, every item is loaded.
            if (DataSourceSettingsLoading == null)
            {
                return true;
            }
            var e = new DataSourceSettingEventArgs(item);

            // All handlers share this one args object, so the Cancel value left after the last
            // handler decides whether the item is added.
            DataSourceSettingsLoading(this, e);

            return !e.Cancel;
        }

        /// <summary>
        /// Füllt Einstellungen
        /// </summary>
        public virtual void Fill(DataSourceSettingsCollection dataSourceSettingsCollection)
        {
            // A missing base key yields null and ends the fill before the collection argument is
            // checked. As a result, a null collection only throws when sources exist.
            var keyNames = RegistryAccess.EnumKey(this._basePath);
            if (keyNames == null)
            {
                return;
            }

            if (dataSourceSettingsCollection == null)
            {
                throw DataExceptionManager.ArgumentNull("dataSourceSettingsCollection");
            }            

            foreach (var name in keyNames)
            {
                // Each subkey name becomes Name, and handlers see the fully read item, mandators
                // included.
                var settings = new DataSourceSettings();
                DoFill(settings, name);

                if (OnDataSourceSettingLoading(settings))
                {
                    dataSourceSettingsCollection.Add(settings);
                }
            }
        }
               
        /// <summary>
        /// Inserts the specified data source settings.
        /// </summary>
        /// <param name="dataSourceSettings">The data source settings.</param>
        public bool Insert(DataSourceSettings dataSourceSettings)
        {
            if (dataSourceSettings == null)
            {
                throw DataExceptionManager.ArgumentNull("dataSourceSettings");
            }
            
            // Inserting an existing name returns false and leaves its values unchanged. DoWrite
            // stores only the plain fields; mandant info and mandators are written through
            // WriteMandantInfo.
            if (!Exists(dataSourceSettings.Name))
            {
                DoWrite(dataSourceSettings);
                return true;
            }

            return false;
        }

        /// <summary>
        /// Aktualisiert Datenquelleninformationen nach Änderung in Konfigurationsdialog
        /// </summary>
        /// <param name="dataSourceSettings"></param>
        public bool Update(DataSourceSettings dataSourceSettings)
        {
            if (dataSourceSettings == null)
            {
                throw DataExceptionManager.ArgumentNull("dataSourceSettings");
            }
            
            // Update never creates a key: a name that is not found returns false.
            if (Exists(dataSourceSettings.Name))
            {
                DoWrite(dataSourceSettings);
                return true;
            }

            return false;
        }

        /// <summary>
        /// Löscht Einstellungen aus registry
        /// </summary>
        public bool Delete(string name)
        {
            if (string.IsNullOrEmpty(name))
            {
                throw DataExceptionManager.ArgumentNull("name");
            }
            
            if (Exists(name))
            {
                RegistryAccess.DeleteKey(_basePath + @"\" + name);
            }

            // Returns whether the key is gone afterwards, so deleting a name that never existed
            // still returns true.
            return !Exists(name);
        }

        /// <summary>
        /// Prüft, ob Einstellung vorhanden ist
        /// </summary>
        public bool Exists(string name)
        {
            return Exists(name, false);
        }

        public bool Exists(string name, bool validateDatabaseName)
        {
            var keyNames = RegistryAccess.EnumKey(_basePath);
            if (keyNames == null)
            {
                return false;
            }

            foreach (var keyName in keyNames)
            {
                // Names match ordinally, ignoring case. With validateDatabaseName the key also
                // needs a non-empty DatabaseName value. For example, a key Local with an empty
                // DatabaseName gives true for Exists("local") but false for Exists("local", true).
                if (String.Compare(keyName, name, StringComparison.OrdinalIgnoreCase) == 0)
                {
                    return
                        !validateDatabaseName ||
                            !String.IsNullOrEmpty((string)RegistryAccess.QueryValue(GetRegistryTree(keyName, _basePath), RegValueDBName, ""));
                }
            }

            return false;
        }

        public static int GetMandantInfo(string dataSourceSettingsName)
        {
            // Always reads under Admin\Datasources. When no info is stored, the string "-1" is
            // converted, giving -1.
            var result = GetMandantInfo(dataSourceSettingsName, regTreeCommonDataSources);

            return Renlarex.Core.Tools.ConversionHelper.ToInt32(result);
        }


        /// <summary>
        /// Gibt die Infos über die Mandanten zurück.
        /// </summary>
        /// <param name="dataSourceSettingsName">Name der Datenquelle im RegistryBaum. z.B. 'Local'</param>
        /// <param name="basePath">'Admin\Datasources' oder 'OfficeLine\Devices'</param>
        /// <returns>Die entschlüsselten Mandanteninfos, oder "-1", wenn keine hinterlegt sind</returns>
        private static string GetMandantInfo(string dataSourceSettingsName, string basePath)
        {
            // Both values come from the remote registry even when basePath is a local Devices
            // path, as it is when DoFill calls this.
            var registryTree = GetRegistryTree(dataSourceSettingsName, basePath);
            var databaseName = (string)ConfigurationAccess.RemoteRegistry.QueryValue(registryTree, RegValueDBName, "");

            var manInfo = (string)ConfigurationAccess.RemoteRegistry.QueryValue(registryTree, RegValueManInfo, "");

            if (string.IsNullOrEmpty(manInfo))
            {
                return "-1";
            }

            // The stored value is passed to Crypto.Decrypt together with the DatabaseName read
            // from the same key.
            return Renlarex.Core.Tools.Crypto.Decrypt(manInfo, databaseName);
        }

        /// <summary>
        /// Schreibt die Mandanten informationen zur Quelle
        /// </summary>
        public static void WriteMandantInfo(DataSourceSettings dataSourceSettings, string mandantInfo)
        {
            var access = ConfigurationAccess.RemoteRegistry;

            // Mandanteninfos unter Admin/Datasources/DataSourceSettings.Name registrieren
            string registryTree = GetRegistryTree(dataSourceSettings.Name, regTreeCommonDataSources);
            // mandantInfo is stored exactly as passed; no Crypto call is made here.
            access.SetValue(registryTree, RegValueManInfo, mandantInfo);

            // Unterordner Mandators löschen.
            registryTree = GetRegistryTree(regKeyMandators, registryTree);
            // Deleting the whole Mandators subkey first removes values for ids that are no longer
            // in the dictionary, before the current ones are written.
            access.DeleteKey(registryTree);

            // register Mandaten
            foreach (var keyValuePair in dataSourceSettings.Mandators)
            {                
                // The value name is the id in decimal; for example, id 3 with description Main
                // becomes value "3" = Main.
                access.SetValue(registryTree, keyValuePair.Key.ToString(), keyValuePair.Value);
            }
        }

        private static string GetRegistryTree(string subkey, string basePath)
        {
            // Joins with a backslash. The subkey may itself contain one, as when DoFillMandators
            // passes name\Mandators.
            return basePath + @"\" + subkey;
        }

        private static string NullToEmpty(string value)
        {
            // Keeps null out of SetValue by writing an empty string instead.
            return !String.IsNullOrEmpty(value) ? value : String.Empty;
        }

        private void DoWrite(IDataSourceSettings settings)
        {
            var registryTree = GetRegistryTree(settings.Name, _basePath);
            RegistryAccess.SetValue(registryTree, RegValueDescription, NullToEmpty(settings.Description));
            // ServerVersion is stored as its integer value, which DoFill converts back by cast.
            RegistryAccess.SetValue(registryTree, RegValueServerVersion, (int)settings.ServerVersion);
            RegistryAccess.SetValue(registryTree, RegValueServerName, NullToEmpty(settings.ServerName));
            RegistryAccess.SetValue(registryTree, RegValueDBName, NullToEmpty(settings.DatabaseName));
            RegistryAccess.SetValue(registryTree, RegValueArgs, NullToEmpty(settings.Args));
            RegistryAccess.SetValue(registryTree, RegValueApplications, NullToEmpty(settings.Applications));
            RegistryAccess.SetValue(registryTree, RegValueStation, NullToEmpty(settings.Station));
            RegistryAccess.SetValue(registryTree, RegValueTag, NullToEmpty(settings.Tag));
        }

        private void DoFill(DataSourceSettings settings, string name)
        {
            // GetValues
            var registryTree = GetRegistryTree(name, _basePath);

            settings.Name = name;
            settings.Description = (string)RegistryAccess.QueryValue(registryTree, RegValueDescription, "");
            // A missing value defaults to 0. The int is cast to DataServerVersion without a check,
            // so a number outside the enum is kept as is, and ServerType would then throw.
            settings.ServerVersion = (DataServerVersion)Convert.ToInt32(RegistryAccess.QueryValue(registryTree, RegValueServerVersion, 0), CultureInfo.InvariantCulture);
            settings.ServerName = (string)RegistryAccess.QueryValue(registryTree, RegValueServerName, "");
            settings.DatabaseName = (string)RegistryAccess.QueryValue(registryTree, RegValueDBName, "");
            settings.Args = (string)RegistryAccess.QueryValue(registryTree, RegValueArgs, "");
            settings.Station = (string)RegistryAccess.QueryValue(registryTree, RegValueStation, "");
            settings.Applications = (string)RegistryAccess.QueryValue(registryTree, RegValueApplications, "");
            settings.Tag = (string)RegistryAccess.QueryValue(registryTree, RegValueTag, "");

            // MandantInfo is read through the remote registry with this adapter's base path, while
            // mandators come from this adapter's own store.
            settings.MandantInfo = GetMandantInfo(name, _basePath);
            DoFillMandators(settings, name);
        }

        private void DoFillMandators(DataSourceSettings settings, string name)
        {
            // Cleared first, so refilling an existing instance does not keep old ids.
            settings.Mandators.Clear();
            var registryTree = GetRegistryTree(name + "\\" + DataSourceSettingsRegistryAdapter.regKeyMandators, _basePath);

            string[] names = RegistryAccess.EnumValue(registryTree);
            if (names != null)
            {
                foreach (var valueName in names)
                {
                    // Convert.ToInt16 throws for a value name that is not a number or lies outside
                    // -32768..32767. A repeated id is ignored, since TryAddMandator returns false.
                    // Example: value "7" with data Main gives Mandators[7] = Main.
                    settings.TryAddMandator(Convert.ToInt16(valueName), (string)RegistryAccess.QueryValue(registryTree, valueName, ""));
                }
            }
        }

        /// <summary>
        /// Gibt DataSourceSettings für eine Datenquelle zurück
        /// </summary>
        /// <param name="name">Name der Datenquelle</param>
        public DataSourceSettings GetDataSourceSettings(string name)
        {
            // No existence check and no loading event: an unknown name yields an item with empty
            // strings, version 0 and MandantInfo "-1" from the query defaults.
            var result = new DataSourceSettings();
            DoFill(result, name);

            return result;
        }
    }
}
