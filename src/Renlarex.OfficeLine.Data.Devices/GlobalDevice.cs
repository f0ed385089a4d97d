/*
 * Provides the device for the global database. The static Create path finds the public data source
 * settings entry for that database, reloading those settings once if the entry is missing. It
 * fills in default connection settings when none are given, builds the device, and opens it
 * through GlobalDeviceConnector with an account name and password read from the remote registry.
 * The connector passes that credential through the secure database user manager and throws if the
 * device ends up unconnected. Once open, the device lazily builds its entity factories, which the
 * GUID and validation logic use to read and write setup items.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Global;
using Renlarex.Core.Tools;
using System.Globalization;
using System.Runtime.CompilerServices;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.OfficeLine.Internal;

namespace Renlarex.OfficeLine.Data.Devices
{
    public class GlobalDevice : GenericDevice
    {
        #region Constructors
        public GlobalDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, DeviceBehavior options) 
            : base(dataSourceSettings, connectionSettings, options)
        {
        }
        #endregion

        #region Create
        /// <summary>
        /// Key of the public data source settings entry that describes the global database.
        /// </summary>
        private const string GlobalDatabaseSourceSettingsName = "OLGlobal";

        /// <summary>
        /// Options of a global device created without any: no COM connection, as the engine asks for
        /// explicitly (default(DeviceBehavior)).
        /// </summary>
        private static DeviceBehavior NewBehavior => default(DeviceBehavior);

        /// <summary>
        /// Erstellt die Globalverbindung (ohne Führungslinien)
        /// </summary>
        [Obsolete("Überladung mit DeviceBehavior Parameter nutzen")]
        public static GlobalDevice Create()
        {
            // Passing null connection settings makes the main overload fall back to
            // DataConfigProvider's default connection settings.
            return Create(null, NewBehavior);
        }

        /// <summary>
        /// Erstellt die Globalverbindung (ohne Führungslinien)
        /// </summary>
        public static GlobalDevice Create(DeviceBehavior options)
        {
            return Create(null, options);
        }

        /// <summary>
        /// Erstellt eine Globalverbindung mit den angegebenen ConnectionSettings (ohne Führungslinien)
        /// </summary>
        public static GlobalDevice Create(DataConnectionSettings connectionSettings)
        {
            return Create(connectionSettings, NewBehavior);
        }

        /// <summary>
        /// Erstellt eine Globalverbindung mit den angegebenen ConnectionSettings (ohne Führungslinien)
        /// </summary>
        public static GlobalDevice Create(DataConnectionSettings connectionSettings, DeviceBehavior options)
        {
            // If the first lookup finds nothing, the public settings are reloaded with the
            // manager's application token and the lookup is repeated once. A second miss throws
            // the exception with code 1016.
            DataSourceSettings settings = DataConfigProvider.GetPublicDataSourceSettings(GlobalDatabaseSourceSettingsName);

            if (settings==null)
            {
                DataConfigProvider.GetPublicDataSourcesSettingsManager.Load(DataConfigProvider.GetPublicDataSourcesSettingsManager.ApplicationToken);
                settings = DataConfigProvider.GetPublicDataSourceSettings(GlobalDatabaseSourceSettingsName);
            }

            if ((settings == null))
                throw GlobalDeviceExceptionManager.DatabaseOpenMissingSettings();

            if (connectionSettings == null)
                connectionSettings = DataConfigProvider.GetConnectionSettings();

            GlobalDevice device = new GlobalDevice(settings, connectionSettings, options);

            // The connector throws the code 1020 exception when the device is still not connected
            // after its open attempt.
            device.Open(new GlobalDeviceConnector(GlobalCredentials));
            return device;
        }
        #endregion

        #region Properties
        public override string FriendlyName
        {
            get { return "Global"; }
        }

        public override string GUID 
        {
            get 
            {
                // The value is cached in _guid after the first read. ResetGUID clears the cache,
                // so the stored setup item is consulted again.
                if (string.IsNullOrEmpty(_guid))
                {
                    USysSetupItem sysAppSetupGuid = USysSetupItem.Fetch(Entities.Adapter, "Application", "*", "GUID");

                    if (sysAppSetupGuid == null)
                    {
                        sysAppSetupGuid = USysSetupItem.Create(Entities.Adapter, "Application", "*", "GUID");
                        // The value is the number of ticks since local midnight, times ten,
                        // written as digits. For example, at 00:00:01 the remainder is 10,000,000
                        // ticks, which gives "100000000". The largest possible value,
                        // 8,639,999,999,990, fits easily in a long.
                        sysAppSetupGuid.Value = (Convert.ToString((DateTime.Now.Ticks % TimeSpan.TicksPerDay) * 10, CultureInfo.InvariantCulture));
                        sysAppSetupGuid.Save();
                    }
                    _guid = sysAppSetupGuid.Value;
                }
                return _guid;
            }
        }

        public override void ResetGUID()
        {
            USysSetupItem sysAppSetupGuid = USysSetupItem.Fetch(Entities.Adapter, "Application", "*", "GUID");
            if (sysAppSetupGuid != null)
                sysAppSetupGuid.Delete();

            _guid = string.Empty;
        }


        public GlobalEntityFactories Entities
        {
            get
            {
                // Built once per device, on first access. GUID, ResetGUID and LogDatabaseState all
                // go through Entities.Adapter, so any of them triggers this construction.
                if (_entities == null)
                {
                    var provider = new CachingEntityTableInfoProvider(GlobalEntityTableInfo.Instance);
                    EntityDeviceAdapter deviceAdapter = new EntityDeviceAdapter(this, provider);
                    _entities = new GlobalEntityFactories(deviceAdapter);
                }
                return _entities;
            }
        }
        private GlobalEntityFactories _entities;
        #endregion

        #region Validate
        public override void Validate()
        {
            LogDatabaseState();
        }

        private void LogDatabaseState()
        {
            // Acts only when the LogTransactionMode parameter in SourceConfiguration.Tag is
            // nonzero; a missing parameter defaults to "0". It records the current time, formatted
            // with the UI culture, in Admin/Info/TransactionModeOnInitOk, but only if that item
            // does not exist yet. An earlier timestamp is never overwritten.
            if (Expression.GetParameter(SourceConfiguration.Tag, "LogTransactionMode", "0").ToInt32() != 0)
            {
                USysSetupItem logUsageDate = USysSetupItem.Fetch(Entities.Adapter, "Admin", "Info", "TransactionModeOnInitOk");
                if (logUsageDate == null)
                {
                    logUsageDate = USysSetupItem.Create(Entities.Adapter, "Admin", "Info", "TransactionModeOnInitOk");
                    logUsageDate.Value = Convert.ToString(DateTime.Now, CultureInfo.CurrentUICulture);
                    logUsageDate.Save();
                }
                // Writing "0" back into Tag means later Validate calls on this configuration skip
                // the block until the flag is set again.
                SourceConfiguration.Tag = Expression.SetParameter(SourceConfiguration.Tag, "LogTransactionMode", "0");
            }
        }
        #endregion

        #region Helper
        private string _guid;

        private static NamePasswordCredential GlobalCredentials
        {
            // Builds a new credential from the registry on every access. When either value is
            // absent, the default "" is used.
            get
            {
                return
                    new NamePasswordCredential()
                    {
                        Name = Convert.ToString(ConfigurationAccess.RemoteRegistry.QueryValue(@"Options", "GlobalAccountUID", ""), CultureInfo.InvariantCulture),
                        Password = Convert.ToString(ConfigurationAccess.RemoteRegistry.QueryValue(@"Options", "GlobalAccountPWD", ""), CultureInfo.InvariantCulture)
                    };
            }
        }
        #endregion

        #region SEOS helper methods

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool TryOpenForSeos(GenericDevice device)
        {
            // Returns false without touching the device unless CommonSettings.IsSOOE is set and
            // the server version is Azure SQL Server. Otherwise it passes whatever TryOpen
            // reports.
            if (!CommonSettings.IsSOOE)
                return false;
            if (!DataSourceSettings.IsAzureSqlServer(device.SourceConfiguration.ServerVersion))
                return false;

            // A null credential is handed to the manager, so the credential used comes entirely
            // from HandleGlobalDeviceCredential for this database name.
            var credential = Protection.GetSecureDatabaseUserManager().HandleGlobalDeviceCredential(null, device.SourceConfiguration.DatabaseName);
            return device.TryOpen(credential);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string LinkConnectionStringForSeos(GenericDevice device)
        {
            // Has the same guards as TryOpenForSeos, but returns an empty string instead of false
            // when they fail.
            if (!CommonSettings.IsSOOE)
                return string.Empty;
            if (!DataSourceSettings.IsAzureSqlServer(device.SourceConfiguration.ServerVersion))
                return string.Empty;

            var plainCredential = Protection.GetSecureDatabaseUserManager().HandleGlobalDeviceCredential(null, device.SourceConfiguration.DatabaseName);
            // Builds the Remote-target connection string with the credential returned by the
            // manager.
            return device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.Remote, plainCredential);
        }
        
        #endregion
    }


    #region Connector
    class GlobalDeviceConnector : IGenericDeviceConnector
    {
        private NamePasswordCredential _credential;
        public GlobalDeviceConnector(NamePasswordCredential credential)
        {
            _credential = credential;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Connect(IGenericDevice device)
        {
            if (device == null)
                throw new ArgumentNullException("device");

            // Overwrites the stored credential with the one the manager returns. A repeated
            // Connect on the same connector therefore starts from that handled credential, not
            // from the registry values.
            _credential = Protection.GetSecureDatabaseUserManager().HandleGlobalDeviceCredential(_credential, device.SourceConfiguration.DatabaseName);
            // The TryOpen result is ignored here; success is judged only by IsConnected.
            device.TryOpen(_credential);

            // Es wurde keine Globaldatenbank geöffnet
            if (!device.IsConnected)
                throw GlobalDeviceExceptionManager.DatabaseOpenFailed();
        }
    }
    #endregion

    #region ExceptionHelper
    static class GlobalDeviceExceptionManager
    {
        /// <summary>
        /// Returns the exception unchanged, so callers must throw the result themselves.
        /// </summary>
        internal static Exception TraceException(Exception e)
        {
            return e;
        }

        static internal Exception DatabaseOpenFailed()
        {
            // Code 1020 with the localized GlobalDatabaseOpenError text, used when a connect
            // attempt leaves the device unconnected.
            return TraceException(new GenericDeviceConnectException(1020, Global.Properties.Resources.GlobalDatabaseOpenError));
        }

        static internal Exception DatabaseOpenMissingSettings()
        {
            // Code 1016 with the localized NoGlobalDatabaseError text, used when no OLGlobal data
            // source settings exist even after reloading.
            return TraceException(new GenericDeviceConnectException(1016, Global.Properties.Resources.NoGlobalDatabaseError));
        }
    }
    #endregion

}
