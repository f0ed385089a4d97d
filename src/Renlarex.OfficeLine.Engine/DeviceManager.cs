using System;

using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Devices;

using Renlarex.OfficeLine.Shared;

using Logger = Renlarex.Core.Logging.ILogger;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Verwaltet die Devices.
    /// </summary>
    public class DeviceManager : IDisposable
    {
        /// <summary>
        /// Owns every device registered in _devicesCollection and disposes them in Close. Devices
        /// returned by the public Create methods are not registered, so their caller owns them.
        /// </summary>
        private static readonly Logger Logger = TraceLog.Logger.InContext("DeviceManager");

        private readonly ApplicationToken _applicationToken;
        private readonly DataConnectionSettings _connectionSettings;
        private readonly LocalDataSourcesSettingsManager _localDataSourcesSettingsManager;
        private readonly IClientCallback _clientCallback;
        private readonly SessionBehavior _sessionBehavior;
        private readonly DeviceBehavior _deviceBehavior;
        private MainDevice _mainDevice;
        private GlobalDevice _globalDevice;
        private ApplicationDevice _applicationDevice;

        /// <summary>
        /// Both flags are fixed from the session behaviour at construction.
        /// </summary>
        private readonly bool _useLazyLoading;
        private readonly bool _doNotUseOtherDevices;
        private readonly GenericDeviceCollection _devicesCollection = new GenericDeviceCollection();

        private NamePasswordCredential _credential;
        private string _linkedTablesList;

        private bool _disposed;

        /// <summary>
        /// Initialisiert eine neue Instanz des Device Managers.
        /// </summary>
        /// <param name="applicationToken">Token der Anwendung.</param>
        /// <param name="clientCallback">Callbackschnittstelle zu der Anwendung.</param>
        public DeviceManager(ApplicationToken applicationToken, IClientCallback clientCallback)
            : this(applicationToken, clientCallback, SessionBehavior.Client)
        {
        }

        /// <summary>
        /// Initialisiert eine neue Instanz des Device Managers.
        /// </summary>
        /// <param name="applicationToken">Token der Anwendung.</param>
        /// <param name="clientCallback">Callbackschnittstelle zu der Anwendung.</param>
        /// <param name="sessionBehavior">Session Bevhaviour.</param>
        public DeviceManager(ApplicationToken applicationToken, IClientCallback clientCallback,
            SessionBehavior sessionBehavior)
        {
            // Only the token is checked; clientCallback is passed on to the devices as given.
            if (applicationToken == null)
            {
                throw EngineExceptionMananger.ArgumentNull("applicationToken");
            }

            // Connection settings are read once here and shared by every device created later.
            _connectionSettings = DataConfigProvider.GetConnectionSettings();
            _localDataSourcesSettingsManager = DataConfigProvider.GetLocalDataSourcesSettingsManager(applicationToken);

            _applicationToken = applicationToken;
            _clientCallback = clientCallback;
            _sessionBehavior = sessionBehavior;

            _useLazyLoading = BitOperations.IsTrue((int)_sessionBehavior, (int)SessionBehavior.LazyLoading);
            _doNotUseOtherDevices = BitOperations.IsTrue((int)_sessionBehavior, (int)SessionBehavior.DoNotUseOtherDevices);

            // Starts from zero so only the three bits below can be set. Example: LazyLoading plus
            // ServerConnection as session behaviour gives ServerConnection plus
            // SuppressMissingDataService; LazyLoading has no device counterpart.
            _deviceBehavior = 0;
            _deviceBehavior = (DeviceBehavior)BitOperations.SetBit((int)_deviceBehavior, (int)DeviceBehavior.NoCheckNumberRange, BitOperations.IsTrue((int)_sessionBehavior, (int)SessionBehavior.NoCheckNumericRange));
            _deviceBehavior = (DeviceBehavior)BitOperations.SetBit((int)_deviceBehavior, (int)DeviceBehavior.ServerConnection, BitOperations.IsTrue((int)_sessionBehavior, (int)SessionBehavior.ServerConnection));
            // This flag is inverted: missing data services are suppressed unless the session asks
            // for them as warnings.
            _deviceBehavior = (DeviceBehavior)BitOperations.SetBit((int)_deviceBehavior, (int)DeviceBehavior.SuppressMissingDataService, !BitOperations.IsTrue((int)_sessionBehavior, (int)SessionBehavior.MissingDataServiceAsWarning));
        }

        /// <summary>
        /// Öffnet das Main-Device sowie alle übrigen anwendungsspezifischen Devices.
        /// </summary>
        /// <param name="dataSourceSettingsMain">Einstellungen der Datenquelle Main.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        public void Open(DataSourceSettings dataSourceSettingsMain, NamePasswordCredential credential)
        {
            // An empty string means no linked tables.
            Open(dataSourceSettingsMain, credential, "");
        }

        /// <summary>
        /// Öffnet das Main-Device sowie alle übrigen anwendungsspezifischen Devices.
        /// </summary>
        /// <param name="dataSourceSettingsMain">Einstellungen der Datenquelle Main.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <param name="linkedTablesList">Liste der zu verlinkenden Tabellen</param>
        public void Open(DataSourceSettings dataSourceSettingsMain, NamePasswordCredential credential,
            string linkedTablesList)
        {
            if (dataSourceSettingsMain == null)
            {
                throw EngineExceptionMananger.ArgumentNull("dataSourceSettingsMain");
            }
            if (credential == null)
            {
                throw EngineExceptionMananger.ArgumentNull("credential");
            }

            try
            {
                // Stored before the main device is built, since CreateMainDevice reads it.
                _linkedTablesList = linkedTablesList;

                _mainDevice = CreateMainDevice(dataSourceSettingsMain, credential);
                // Registered at once so that the Close in the catch also disposes it when a later
                // device fails.
                _devicesCollection.Add(_mainDevice);

                if (_useLazyLoading)
                {
                    // Kept for the lazy Application getter; the global device is created without
                    // credentials.
                    _credential = credential;
                }
                else
                {
                    _globalDevice = CreateGlobalDevice();
                    _devicesCollection.Add(_globalDevice);
                }

                foreach (DataSourceSettings localDataSourceSettings in _localDataSourcesSettingsManager)
                {
                    // The source named app, ignoring case, becomes the application device. With
                    // lazy loading it is skipped here and created on first access from the
                    // configuration.
                    if (StringHelper.EqualsIgnCase(localDataSourceSettings.Name, "app"))
                    {
                        if (!_useLazyLoading)
                        {
                            _applicationDevice = CreateApplicationDevice(localDataSourceSettings, credential);
                            _devicesCollection.Add(_applicationDevice);
                        }
                    }
                    else if (!_doNotUseOtherDevices)
                    {
                        // All other local sources are opened unless DoNotUseOtherDevices is set.
                        GenericDevice device = CreateDevice(localDataSourceSettings, credential);
                        _devicesCollection.Add(device);
                    }
                }
            }
            catch (Exception)
            {
                // Disposes whatever was opened so far, then rethrows, leaving the manager with no
                // devices.
                Close();
                throw;
            }
        }

        /// <summary>
        /// Schließt die Devices.
        /// </summary>
        public void Close()
        {
            // Jedes Device dispossen, das bislang erstellt wurde
            foreach (IDisposable device in _devicesCollection)
            {
                // Devices are disposed in registration order; after Open the main device comes
                // first.
                device.Dispose();
            }

            _devicesCollection.Clear();

            // With lazy loading, reading Global or Application after Close creates and registers a
            // new device.
            _mainDevice = null;
            _globalDevice = null;
            _applicationDevice = null;
        }

        /// <summary>
        /// Ändert den Benutzerkontext für alle Devices.
        /// </summary>
        /// <param name="credential">Neue Credentials.</param>
        public void ChangeUserContext(NamePasswordCredential credential)
        {
            try
            {
                var currentTime = HighResolutionTimer.Now();

                foreach (GenericDevice device in _devicesCollection)
                {
                    device.ChangeUserContext(credential);
                }

                Logger.LogTime(@"ChangeUserContext", currentTime, () => $@"Devicecount: {_devicesCollection.Count}");
            }
            catch (Exception)
            {
                // Any failure closes all devices, so no device keeps the old user while others use
                // the new one.
                Close();
                throw;
            }
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Main-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <returns>GenericDevice.</returns>
        public MainDevice CreateMainDevice(DataSourceSettings dataSourceSettings, NamePasswordCredential credential)
        {
            return CreateMainDevice(dataSourceSettings, credential, _deviceBehavior);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Main-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <param name="options">Optionen.</param>
        /// <returns>GenericDevice.</returns>
        public MainDevice CreateMainDevice(DataSourceSettings dataSourceSettings, NamePasswordCredential credential,
            DeviceBehavior options)
        {
            return MainDevice.Create(dataSourceSettings, _connectionSettings, credential, _clientCallback, options,
                _linkedTablesList);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Global-Device.
        /// </summary>
        /// <returns>GenericDevice.</returns>
        public GlobalDevice CreateGlobalDevice()
        {
            return GlobalDevice.Create(_connectionSettings, _deviceBehavior);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Application-Device.
        /// </summary>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <returns>GenericDevice.</returns>
        public ApplicationDevice CreateApplicationDevice(NamePasswordCredential credential)
        {
            // Read again from configuration for this token, while Open takes the same source from
            // the local settings list.
            DataSourceSettings applicationDataSourceSettings =
                DataConfigProvider.GetLocalDataSourceSettings(_applicationToken, "app");

            if (applicationDataSourceSettings == null)
            {
                throw EngineExceptionMananger.MissingDeviceSettings("Application", _applicationToken.Name);
            }

            return CreateApplicationDevice(applicationDataSourceSettings, credential, _deviceBehavior);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Application-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <returns>GenericDevice.</returns>
        public ApplicationDevice CreateApplicationDevice(DataSourceSettings dataSourceSettings,
            NamePasswordCredential credential)
        {
            return CreateApplicationDevice(dataSourceSettings, credential, _deviceBehavior);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Application-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <param name="options">Optionen.</param>
        /// <returns>GenericDevice.</returns>
        public ApplicationDevice CreateApplicationDevice(DataSourceSettings dataSourceSettings,
            NamePasswordCredential credential, DeviceBehavior options)
        {
            return ApplicationDevice.Create(dataSourceSettings, _applicationToken, _connectionSettings, credential,
                _clientCallback, options);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Local-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <returns>GenericDevice.</returns>
        public GenericDevice CreateDevice(DataSourceSettings dataSourceSettings, NamePasswordCredential credential)
        {
            return CreateDevice(dataSourceSettings, credential, _deviceBehavior);
        }

        /// <summary>
        /// Erstellt anhand von Verbindungsseinstellungen ein Local-Device.
        /// </summary>
        /// <param name="dataSourceSettings">DataSourceSettings.</param>
        /// <param name="credential">NamePassword Credentials.</param>
        /// <param name="options">Optionen.</param>
        /// <returns>GenericDevice.</returns>
        public GenericDevice CreateDevice(DataSourceSettings dataSourceSettings, NamePasswordCredential credential,
            DeviceBehavior options)
        {
            // The device is opened with the credential before it is returned; a failure to open
            // reaches the caller.
            GenericDevice device = new GenericDevice(dataSourceSettings, _connectionSettings, options);
            device.Open(credential);
            return device;
        }

        /// <summary>
        /// Liefert die Collection aller geöffneten Devive-Instanzen.
        /// </summary>
        public GenericDeviceCollection DevicesCollection
        {
            get { return _devicesCollection; }
        }

        /// <summary>
        /// Liefert das Main-Device.
        /// </summary>
        public MainDevice Main
        {
            get { return _mainDevice; }
        }

        /// <summary>
        /// Liefert das Global-Device.
        /// </summary>
        public GlobalDevice Global
        {
            get
            {
                // Without lazy loading this returns what Open created, or null before Open and
                // after Close.
                if (_globalDevice == null && _useLazyLoading)
                {
                    _globalDevice = CreateGlobalDevice();
                    _devicesCollection.Add(_globalDevice);
                }
                return _globalDevice;
            }
        }

        /// <summary>
        /// Liefert das Application-Device.
        /// </summary>
        public ApplicationDevice Application
        {
            get
            {
                if (_applicationDevice == null && _useLazyLoading)
                {
                    // Uses the credential saved by Open, so Open must have run with lazy loading
                    // first.
                    _applicationDevice = CreateApplicationDevice(_credential);
                    _devicesCollection.Add(_applicationDevice);
                }
                return _applicationDevice;
            }
        }

        #region Implementation of IDisposable

        /// <summary>
        /// Führt anwendungsspezifische Aufgaben im Zusammenhang mit dem Freigeben, Zurückgeben oder Zurücksetzen nicht verwalteter Ressourcen durch.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Finalisiert eine Instanz der <see cref="DeviceManager"/>-Klasse.
        /// </summary>
        ~DeviceManager()
        {
            Dispose(false);
        }

        /// <summary>
        /// Setzt Ressourcen frei, die von der Instanz benutzt wurden.
        /// </summary>
        /// <param name="disposing">Wenn <b>true</b> werden verwendete Ressourcen ebenfalls explizit freigegeben.</param>
        protected virtual void Dispose(bool disposing)
        {
            // Repeated Dispose calls close the devices only once.
            if (_disposed)
            {
                return;
            }

            Close();

            _disposed = true;
        }

        #endregion
    }
}
