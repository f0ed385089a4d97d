namespace Renlarex.Settings.OfficeLine
{
    using Renlarex.Core.ServerEnvironment;
    using Renlarex.Core.Settings;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Shared;
    using Renlarex.OfficeLine.Shared.Properties;
    using Renlarex.OfficeLine.Shared.Settings;
    using System;
    using System.Globalization;
    using System.IO;
    using System.Xml;

    /// <summary>
    /// Builds paths, registry keys and the config file name from the internal application name and
    /// version. Accessors are created lazily and cached per instance.
    /// </summary>
    public class ConfigurationAccess : IConfigurationAccess, IDisposable
    {
        private readonly string _defaultRegistryKey;
        private readonly string _appPathPart;
        private readonly string _configFileName;
        private readonly string _configEmpty;
        private readonly string _internalAppName;
        private readonly string _internalVersion;
        /// <summary>
        /// Static, so server detection happens once per process.
        /// </summary>
        private static bool? _isServer;

        private IRegistryAccess _localMachineDispatcher;
        private IRegistryAccess _currentUserDispatcher;
        private IRegistryAccess _localMachineConfig;
        private IRegistryAccess _currentUserConfig;
        private IRegistryAccess _localMachineRegistry;
        private IRegistryAccess _currentUserRegistry;
        private IRegistryAccess _remoteRegistry;
        private ServiceRegistry _remoteRegistryService;

        private const string _appPathPartFormat = @"Contoso\{0}\{1}";
        private const string _defaultRegistryKeyFormat = @"Software\Contoso\{0}\{1}";
        private const string RemoteRegistryDefaultKeyFormat = @"Software\Contoso\{0}\{1}{2}";
        private const string _configFileNameFormat = "{0}.Config";
        private const string _configEmptyFormat = "<?xml version=\"1.0\"?><configuration><{0}/></configuration>";

        /// <summary>
        /// The locks are static so file and directory creation is serialized across all instances
        /// in the process.
        /// </summary>
        private static readonly object _configDirectoryLock = new object();
        private static readonly object _configFileLock = new object();

        public ConfigurationAccess(string internalAppName, string internalVersion)
        {
            _internalAppName = internalAppName;
            _internalVersion = internalVersion;
            _appPathPart = string.Format(CultureInfo.InvariantCulture, _appPathPartFormat, internalAppName, internalVersion);
            _defaultRegistryKey = string.Format(CultureInfo.InvariantCulture, _defaultRegistryKeyFormat, internalAppName, internalVersion);

            Logger.LogVerbose("Local Registry Root: \"{0}\" Remote Registry Root: \"{1}\"", _defaultRegistryKey, RemoteRegistryDefaultKey);

            _configFileName = string.Format(CultureInfo.InvariantCulture, _configFileNameFormat, internalAppName);
            // The empty file has a <configuration> root with one child named after the
            // application. EncodeName keeps the name valid in XML, e.g. "My App" becomes
            // "My_x0020_App".
            _configEmpty = string.Format(CultureInfo.InvariantCulture, _configEmptyFormat, XmlConvert.EncodeName(internalAppName));
        }

        /// <summary>
        /// allUsers selects the machine-wide application data folder, otherwise the roaming
        /// per-user one. The directory is not created here.
        /// </summary>
        public string GetApplicationDataPath(bool allUsers)
        {
            string configPath;
            if (allUsers)
            {
                configPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData);
            }
            else
            {
                configPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData);
            }

            configPath = Path.Combine(configPath, _appPathPart);
            return configPath;
        }

        public string GetConfigFileName(bool allUsers)
        {
            return GetConfigFileName(allUsers, false);
        }

        /// <summary>
        /// With createIfNotExist, a missing directory is created, and a missing or zero-length file
        /// is replaced by the empty skeleton. A non-empty file is never overwritten, even if it is
        /// malformed.
        /// </summary>
        public string GetConfigFileName(bool allUsers, bool createIfNotExist)
        {
            string appDataPath = GetApplicationDataPath(allUsers);
            string configFileName = Path.Combine(appDataPath, _configFileName);

            if (createIfNotExist)
            {
                if (!Directory.Exists(appDataPath))
                {
                    lock (_configDirectoryLock)
                    {
                        Directory.CreateDirectory(appDataPath);
                    }
                }

                if (!File.Exists(configFileName) || new FileInfo(configFileName).Length == 0)
                {
                    lock (_configFileLock)
                    {
                        File.WriteAllText(configFileName, _configEmpty);
                    }
                }
            }

            return configFileName;
        }

        /// <summary>
        /// Checks only the machine-wide file and never creates it. Throws SettingsAccessException
        /// when the file is missing, cannot be parsed or loaded, has no root, or lacks the
        /// application element.
        /// </summary>
        public void ValidateCommonSettings()
        {
            string commonFile = GetConfigFileName(true, false);
            if (!File.Exists(commonFile))
            {
                throw new SettingsAccessException(Resources.SettingsMissingConfigFileErrorFormat(commonFile));
            }

            XmlDocument document = new XmlDocument();
            try
            {
                document.Load(commonFile);
            }
            catch (XmlException)
            {
                // Parse errors map to "invalid format". Other failures, such as IO or access
                // errors, carry their message.
                throw new SettingsAccessException(Resources.SettingsInvalidConfigFileFormat(commonFile));
            }
            catch (Exception exception)
            {
                throw new SettingsAccessException(Resources.SettingsLoadConfigFileErrorFormat(commonFile, exception.Message));
            }

            if (document.DocumentElement == null)
            {
                throw new SettingsAccessException(Resources.SettingsInvalidConfigFileFormat(commonFile));
            }

            // Matches only a direct child of the root. It must use the same encoded name that the
            // skeleton writes.
            if (document.DocumentElement.SelectSingleNode(XmlConvert.EncodeName(_internalAppName)) == null)
            {
                throw new SettingsAccessException(Resources.SettingsInvalidConfigFileFormat(commonFile));
            }
        }

        public string RegistryDefaultKey => _defaultRegistryKey;

        /// <summary>
        /// Recomputed on every call. Worker instances get a "\Worker\&lt;id&gt;" suffix.
        /// RemoteRegistry keeps whichever key was current when it was first built.
        /// </summary>
        public string RemoteRegistryDefaultKey => string.Format(CultureInfo.InvariantCulture, RemoteRegistryDefaultKeyFormat, _internalAppName, _internalVersion, EnviromentSettings.Current.IsWorkerInstance ? "\\Worker\\" + EnviromentSettings.Current.WorkerId : "");

        public IRegistryAccess CurrentUser
        {
            get
            {
                if (_currentUserDispatcher == null)
                {
                    _currentUserDispatcher = new XmlRegistryDispatcher(this.CurrentUserConfig, this.CurrentUserRegistry);
                }

                return _currentUserDispatcher;
            }
        }

        public IRegistryAccess LocalMachine
        {
            get
            {
                if (_localMachineDispatcher == null)
                {
                    _localMachineDispatcher = new XmlRegistryDispatcher(this.LocalMachineConfig, this.LocalMachineRegistry);
                }

                return _localMachineDispatcher;
            }
        }

        public IRegistryAccess LocalMachineConfig
        {
            get
            {
                if (_localMachineConfig == null)
                {
                    // The first access creates the machine-wide directory and config file as a
                    // side effect.
                    _localMachineConfig = new XmlRegistryConcurrentAccess(GetConfigFileName(true, true), _internalAppName, _defaultRegistryKey);
                }

                return _localMachineConfig;
            }
        }

        public IRegistryAccess CurrentUserConfig
        {
            get
            {
                if (_currentUserConfig == null)
                {
                    // In a server process there is no per-user store: reads return the caller's
                    // default and writes are dropped.
                    if (IsServer)
                    {
                        _currentUserConfig = new IdleRegistryAccess();
                    }
                    else
                    {
                        _currentUserConfig = new XmlRegistryConcurrentAccess(GetConfigFileName(false, true), _internalAppName, _defaultRegistryKey);
                    }
                }

                return _currentUserConfig;
            }
        }

        public IRegistryAccess LocalMachineRegistry
        {
            get
            {
                if (_localMachineRegistry == null)
                {
                    _localMachineRegistry = new LocalRegistryAccess(Microsoft.Win32.Registry.LocalMachine, _defaultRegistryKey);
                }

                return _localMachineRegistry;
            }
        }

        public IRegistryAccess CurrentUserRegistry
        {
            get
            {
                if (_currentUserRegistry == null)
                {
                    if (IsServer)
                    {
                        _currentUserRegistry = new IdleRegistryAccess();
                    }
                    else
                    {
                        _currentUserRegistry = new LocalRegistryAccess(Microsoft.Win32.Registry.CurrentUser, _defaultRegistryKey);
                    }
                }

                return _currentUserRegistry;
            }
        }

        public IRegistryAccess RemoteRegistry
        {
            get
            {
                if (_remoteRegistry == null)
                {
                    // The key and server name are fixed when the accessor is created.
                    // ResetRemoteRegistry lets the next access rebuild it. RemoteRegistryService
                    // keeps its first instance.
                    _remoteRegistry = new RemoteRegistryAccess(this.RemoteRegistryDefaultKey, RemoteRegistryServerName);
                }

                return _remoteRegistry;
            }
        }

        /// <summary>
        /// Get ServiceRegistry Service via ServiceRegistry for the current Remote Registry
        /// </summary>
        public ServiceRegistry RemoteRegistryService
        {
            get
            {
                if ((_remoteRegistryService == null))
                {
                    _remoteRegistryService = ServiceRegistry.RemoteRegistry(RemoteRegistryServerName, RemoteRegistryDefaultKey);
                }

                return _remoteRegistryService;
            }
        }

        /// <summary>
        /// Read through the LocalMachine dispatcher. An empty string when no server is configured.
        /// </summary>
        public string RemoteRegistryServerName => (string)this.LocalMachine.QueryValue("Server", "Name", "");

        public void ResetRemoteRegistry()
        {
            _remoteRegistry = null;
        }

        /// <summary>
        /// Gets a value indicating whether this instance is running within server process.
        /// </summary>
        public static bool IsServer
        {
            get
            {
                if (_isServer.HasValue)
                {
                    return _isServer.Value;
                }

                // An ordinal, case-sensitive match on the process module's file name. The result
                // is cached for the lifetime of the process.
                _isServer = Path.GetFileNameWithoutExtension(WindowsApi.GetModuleFileName()).Contains("ApplicationServer");
                return _isServer.Value;
            }
        }

        public void Dispose()
        {
            this.Dispose(true);
            GC.SuppressFinalize(this);
        }

        ~ConfigurationAccess()
        {
            this.Dispose(false);
        }

        /// <summary>
        /// Covers only the registry accessors and the service. A field is cleared only after its
        /// accessor has been disposed, so a non-disposable accessor stays cached.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_localMachineRegistry != null)
            {
                if (_localMachineRegistry is IDisposable)
                {
                    _localMachineRegistry.Dispose();
                    _localMachineRegistry = null;
                }
            }

            if (_currentUserRegistry != null)
            {
                if (_currentUserRegistry is IDisposable)
                {
                    _currentUserRegistry.Dispose();
                    _currentUserRegistry = null;
                }
            }

            if (_remoteRegistry != null)
            {
                if (_remoteRegistry is IDisposable)
                {
                    _remoteRegistry.Dispose();
                    _remoteRegistry = null;
                }
            }

            if (_remoteRegistryService != null)
            {
                if (_remoteRegistryService != null)
                {
                    ((IDisposable)_remoteRegistryService).Dispose();
                    _remoteRegistryService = null;
                }
            }
        }
    }
}
