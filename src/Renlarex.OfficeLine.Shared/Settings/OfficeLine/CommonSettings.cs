namespace Renlarex.Settings.OfficeLine
{
    using Renlarex.Core.Tools;
    using Renlarex.Licensing.OfficeLine;
    using Renlarex.OfficeLine.Shared;
    using System;
    using System.Globalization;
    using System.IO;
    using System.Reflection;
    using System.Xml;

    /// <summary>
    /// Settings facade over ConfigurationAccess. Values kept in nullable fields are read once and
    /// cached for this instance, so later registry or config changes are not seen. The others are
    /// queried on every access.
    /// </summary>
    public class CommonSettings
    {
        private readonly ConfigurationAccess _configurationAccess;
        private string _userLanguageId;
        private VersionInfo _versionInfo;
        private bool? _isTestModeActivated;
        private bool _isForcedTestModeActivated = false;
        private string _debugDll;
        private bool? _isManagedService;
        private bool? _isSOOE;
        private bool? _isUnicodeAware;

        public CommonSettings(ConfigurationAccess configurationAccess)
        {
            _configurationAccess = configurationAccess;
            _userLanguageId = string.Empty;
        }

        public static string Version => Assembly.GetExecutingAssembly().GetName().Version.ToString(3);

        public VersionInfo VersionInfo
        {
            get
            {
                // The result is cached even when BuildInfo.xml is missing or invalid, so a file
                // fixed later is not read again by this instance.
                if (_versionInfo != null)
                {
                    return _versionInfo;
                }

                // Created before any reading because SetVersionInfo writes into it. Every early
                // return below therefore hands out the defaults set next.
                _versionInfo = new VersionInfo();

                // Standardwerte
                DateTime createTime = DateTime.MinValue;
                int majorVersion = 0;
                int minorVersion = 0;
                int revision = 0;
                // Defaults are stored first so that each failure path still returns major and
                // minor taken from InternalApplicationVersion.
                this.SetVersionInfo(createTime, majorVersion, minorVersion, revision);

                // Pfad ermitteln
                string fileName = Path.Combine(this.PathRoot, "BuildInfo.xml");
                if (!File.Exists(fileName))
                {
                    Logger.LogWarning("Die Datei '{0}' existiert nicht. Daher können die Versionsinformationen nicht ermittelt werden.", fileName);
                    return _versionInfo;
                }

                // XML-Dokument laden
                XmlDocument xmlDocument;
                try
                {
                    xmlDocument = new XmlDocument();
                    xmlDocument.Load(fileName);
                }
                catch (Exception ex)
                {
                    Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'." + Environment.NewLine + Environment.NewLine + "{1}", fileName, ex.ToString());
                    return _versionInfo;
                }

                // Hauptknoten abfragen
                XmlNode mainNode = xmlDocument.SelectSingleNode("/Main");
                if (mainNode == null)
                {
                    Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Es existiert kein Hauptknoten 'Main'.", fileName);
                    return _versionInfo;
                }

                // Attribute "TimeStamp", "Major", "Minor" und "Revision" lesen
                if (mainNode.Attributes != null)
                {
                    XmlNode timeStamp = mainNode.Attributes.GetNamedItem("TimeStamp");
                    if (timeStamp == null)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Es existiert kein Attribut 'TimeStamp'.", fileName);
                    }
                    else
                    {
                        // The timestamp must be in de-DE format, with the day first. When parsing
                        // fails, TryParse resets createTime to DateTime.MinValue.
                        if (!DateTime.TryParse(timeStamp.Value, CultureInfo.CreateSpecificCulture("de-DE"), DateTimeStyles.None, out createTime))
                        {
                            Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' kann nicht in den Typ 'DateTime' umgewandelt werden.", fileName, timeStamp.Value);
                        }
                    }

                    XmlNode major = mainNode.Attributes.GetNamedItem("Major");
                    if (major == null)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Es existiert kein Attribut 'Major'.", fileName);
                    }
                    else
                    {
                        // A failed parse sets majorVersion to 0, which SetVersionInfo then
                        // replaces with the fallback.
                        if (!int.TryParse(major.Value, out majorVersion))
                        {
                            Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' kann nicht in den Typ 'Integer' umgewandelt werden (Major).", fileName, major.Value);
                        }
                    }

                    // A negative value is only logged. It is still stored by SetVersionInfo below.
                    if (majorVersion < 0)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' ist keine gültige Versionsnummer (Major).", fileName, majorVersion);
                    }

                    XmlNode minor = mainNode.Attributes.GetNamedItem("Minor");
                    if (minor == null)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Es existiert kein Attribut 'Minor'.", fileName);
                    }
                    else
                    {
                        if (!int.TryParse(minor.Value, out minorVersion))
                        {
                            Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' kann nicht in den Typ 'Integer' umgewandelt werden (Minor).", fileName, minor.Value);
                        }
                    }

                    if (minorVersion < 0)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' ist keine gültige Versionsnummer (Minor).", fileName, minorVersion);
                    }

                    XmlNode rev = mainNode.Attributes.GetNamedItem("Revision");
                    if (rev == null)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Es existiert kein Attribut 'Revision'.", fileName);
                    }
                    else
                    {
                        if (!int.TryParse(rev.Value, out revision))
                        {
                            Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' kann nicht in den Typ 'Integer' umgewandelt werden (Revision).", fileName, rev.Value);
                        }
                    }

                    if (revision < 0)
                    {
                        Logger.LogWarning("Fehler beim Lesen der XML-Datei '{0}'. Der Wert '{1}' ist keine gültige Versionsnummer (Revision).", fileName, revision);
                    }
                }

                // Overwrites the defaults with whatever was read. Missing or unparsable attributes
                // arrive here as 0 or DateTime.MinValue.
                SetVersionInfo(createTime, majorVersion, minorVersion, revision);

                return _versionInfo;
            }
        }

        /// <summary>
        /// Only major and minor equal to 0 are filled from InternalApplicationVersion, and only
        /// when it has at least two dot-separated parts. Example: "8.1" with major 0 and minor 5
        /// gives 8.5. Revision is never filled in.
        /// </summary>
        private void SetVersionInfo(DateTime createTime, int majorVersion, int minorVersion, int revision)
        {
            try
            {
                string[] parts = CommonConstants.InternalApplicationVersion.Split('.');
                if (parts.Length > 1)
                {
                    if (majorVersion == 0)
                    {
                        // A non-numeric part leaves the value at 0.
                        int.TryParse(parts[0], out majorVersion);
                    }

                    if (minorVersion == 0)
                    {
                        int.TryParse(parts[1], out minorVersion);
                    }
                }

                _versionInfo.CreateTime = createTime;
                _versionInfo.MajorVersion = majorVersion;
                _versionInfo.MinorVersion = minorVersion;
                _versionInfo.Revision = revision;
            }
            catch (Exception ex)
            {
                Logger.LogWarning("Fehler beim Setzen der Standardwerte der Versionsinformation: {0}", ex.Message);
            }
        }

        /// <summary>
        /// Read on every call from the root section of the machine-wide config file. Returns an
        /// empty string when "Root" is absent.
        /// </summary>
        public string PathRoot => (string)_configurationAccess.LocalMachineConfig.QueryValue(string.Empty, "Root", string.Empty);
        public string PathShared => Path.Combine(this.PathRoot, "Shared");
        public string PathLanguage => Path.Combine(this.PathRoot, "Language");

        public string UserLanguageId
        {
            get => _userLanguageId;

            set
            {
                // Null or empty clears the language without asking the license. A language
                // rejected by the license also clears it rather than keeping the previous value.
                if (string.IsNullOrEmpty(value))
                {
                    _userLanguageId = string.Empty;
                    return;
                }

                _userLanguageId = LicenseService.LicenseInfo.ValidateUserLanguage(value) ? value : string.Empty;
            }
        }

        /// <summary>
        /// Null when no server name is configured.
        /// </summary>
        public string ServerName => (string)_configurationAccess.LocalMachineConfig.QueryValue("Server", "Name", null);

        /// <summary>
        /// Gets ASP status.
        /// </summary>
        /// <value>Status of the ASP option.</value>
        public ASPModes ASPMode
        {
            get
            {
                // Read through the LocalMachine dispatcher (config file plus registry), not the
                // config file alone.
                return (ASPModes)ConversionHelper.ToInt32(_configurationAccess.LocalMachine.QueryValue("Options", "ASP", 0));
            }
        }

        /// <summary>
        /// This is a per-user value. In a server process CurrentUserConfig ignores all stored
        /// values, so this is always false there.
        /// </summary>
        public bool IsDebugMode => ConversionHelper.ToInt32(_configurationAccess.CurrentUserConfig.QueryValue("Options", "Debug", 0)) != 0;

        /// <summary>
        /// An empty string is cached as well, so a DebugDLL value added later is not picked up by
        /// this instance.
        /// </summary>
        public string DebugDll => _debugDll ?? (_debugDll = ConversionHelper.ToString(_configurationAccess.LocalMachineConfig.QueryValue("Options", "DebugDLL", "")));

        public bool IsManagedService => _isManagedService ?? (_isManagedService = LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsSystem.OfficeLine24)).Value;

        public bool IsSOOE
        {
            get
            {
                if (!_isSOOE.HasValue)
                {
                    // The test flag in the remote registry forces true without consulting the
                    // license.
                    if (_configurationAccess.RemoteRegistry.QueryValueInt32("License", "IsSOOETestMode", 0) != 0)
                    {
                        _isSOOE = true;
                    }
                    else
                    {
                        _isSOOE = LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsSystem.OfficeOnlineExtra);
                    }
                }

                return _isSOOE.Value;
            }
        }

        public bool IsTestModeActivated
        {
            get
            {
                if (!_isTestModeActivated.HasValue)
                {
                    // Cached until the setter runs, which clears the cache so the next read
                    // queries the remote registry again.
                    _isTestModeActivated = _configurationAccess.RemoteRegistry.QueryValueInt32("License", "IsTestModeActivated", 0) != 0;
                }

                return _isTestModeActivated.Value;
            }

            set
            {
                _configurationAccess.RemoteRegistry.SetValue("License", "IsTestModeActivated", Convert.ToInt32(value));

                // Da eine Änderung der Registry vorgenommen wurde, muss dieser Cache gelöscht werden
                _isTestModeActivated = null;
            }
        }

        /// <summary>
        /// Held in memory only. It is never persisted and cannot be switched off again on this
        /// instance.
        /// </summary>
        public bool IsForcedTestModeActivated => _isForcedTestModeActivated;
        public void ActivateForcedTestMode() => _isForcedTestModeActivated = true;

        /// <summary>
        /// -99 is returned only when the value is absent. Any stored value, including 0, counts as
        /// answered, so setting IsTestModeActivated either way marks the question answered.
        /// </summary>
        public bool IsTestModeQuestionAnswered => _configurationAccess.RemoteRegistry.QueryValueInt32("License", "IsTestModeActivated", -99) != -99;

        public bool IsActivationDelayed
        {
            // Not cached. Every read goes to the remote registry.
            get => _configurationAccess.RemoteRegistry.QueryValueInt32("License", "IsActivationDelayed", 0) != 0;

            set => _configurationAccess.RemoteRegistry.SetValue("License", "IsActivationDelayed", Convert.ToInt32(value));
        }

        /// <summary>
        ///  Gets a value indicating whether demo mode should be used for printing.
        /// </summary>
        public bool UseTestModeForPrinting => false;

        public bool IsHostedServer => RuntimeEnvironmentInfo.Current.IsHosted;

        public bool IsDebugDll => !string.IsNullOrEmpty(this.DebugDll);

        public bool IsSubApplicationAvailable(ApplicationToken applicationToken, ApplicationToken subApplicationToken, bool forAllUsers)
        {
            if (applicationToken == null)
            {
                throw new ArgumentNullException(nameof(applicationToken));
            }

            if (subApplicationToken == null)
            {
                throw new ArgumentNullException(nameof(subApplicationToken));
            }

            // -1 means available, matching what SetUserSubApplicationAvailability writes. The
            // machine-wide value must be -1 before the per-user value is consulted, so the user
            // setting can only narrow availability. forAllUsers skips the user check.
            if (Convert.ToInt32(_configurationAccess.LocalMachineConfig.QueryValue(applicationToken.Name + "\\Options", subApplicationToken.Name, 0), CultureInfo.InvariantCulture) == -1)
            {
                if (forAllUsers)
                {
                    return true;
                }

                return Convert.ToInt32(_configurationAccess.CurrentUserConfig.QueryValue(applicationToken.Name + "\\Options", subApplicationToken.Name, 0), CultureInfo.InvariantCulture) == -1;
            }

            return false;
        }

        public void SetUserSubApplicationAvailability(ApplicationToken applicationToken, ApplicationToken subApplicationToken, bool value)
        {
            if (applicationToken == null)
            {
                throw new ArgumentNullException(nameof(applicationToken));
            }

            if (subApplicationToken == null)
            {
                throw new ArgumentNullException(nameof(subApplicationToken));
            }

            // Writes only the per-user value, -1 for true and 0 for false. The machine-wide value
            // still gates availability. In a server process the write is discarded.
            _configurationAccess.CurrentUserConfig.SetValue(applicationToken.Name + "\\Options", subApplicationToken.Name, value ? -1 : 0);
        }

        /// <summary>
        /// Only Produktkonfigurator is gated, through its entry under Abf's options. Every other
        /// token is reported available.
        /// </summary>
        public bool IsApplicationAvailable(ApplicationToken applicationToken, bool allUsers)
        {
            // Am Produktkonfigurator alle anderen Applicationen über 'AppRegistry.IsSubApplicationAvailable(ApplicationToken.Abf, subApplicationToken, true);' steuern
            if (ApplicationToken.Produktkonfigurator.Equals(applicationToken))
            {
                return this.IsSubApplicationAvailable(ApplicationToken.Abf, ApplicationToken.Produktkonfigurator, allUsers);
            }

            return true;
        }

        public string GetApplicationDatabaseName(ApplicationToken applicationToken)
        {
            // Unlike the sub-application methods, a null token yields an empty string instead of
            // an exception.
            if (applicationToken == null)
            {
                return string.Empty;
            }

            return (string)_configurationAccess.LocalMachineConfig.QueryValue(applicationToken.Name + "\\Devices\\App", "DatabaseName", string.Empty);
        }

        /// <summary>
        /// Gets a value indicating whether SAIP is activated.
        /// </summary>
        /// <value><c>true</c> if SAIP is activated; otherwise, <c>false</c>.</value>
        public bool IsSaipActive => _configurationAccess.RemoteRegistry.QueryValueInt32("Options", "FeedbackOption", 0) != 0;

        /// <summary>
        /// Gets a value indicating whether [is saip active for testing].
        /// </summary>
        /// <value><c>true</c> if [is saip active for testing]; otherwise, <c>false</c>.</value>
        public bool IsSaipActiveForTesting => _configurationAccess.LocalMachineConfig.QueryValueInt32("Options", "ActivateSAIPForTesting", 0) != 0;

        /// <summary>
        /// Determines whether [is saip allowed] [the specified user name].
        /// </summary>
        /// <param name="userName">Name of the user.</param>
        /// <returns>
        ///   <c>true</c> if [is saip allowed] [the specified user name]; otherwise, <c>false</c>.
        /// </returns>
        public bool? IsSaipAllowed(string userName)
        {
            if (string.IsNullOrEmpty(userName))
            {
                throw new ArgumentNullException(nameof(userName));
            }

            // The name is lowercased in the current culture, so lookups ignore case.
            // SetIsSaipAllowed uses the same lowercasing so the keys match.
            object flag = _configurationAccess.RemoteRegistry.QueryValue("Options\\FeedbackAcceptance", userName.ToLower(), null);

            // Null means this user has never answered, which is distinct from false.
            if (flag == null)
            {
                return null;
            }

            // Stored as -1 or 0, so any non-zero value reads as true.
            return Convert.ToBoolean(flag);
        }

        /// <summary>
        /// Sets the is saip allowed.
        /// </summary>
        /// <param name="userName">Name of the user.</param>
        /// <param name="isAllowed">if set to <c>true</c> [is allowed].</param>
        public void SetIsSaipAllowed(string userName, bool isAllowed)
        {
            if (string.IsNullOrEmpty(userName))
            {
                throw new ArgumentNullException(nameof(userName));
            }

            _configurationAccess.RemoteRegistry.SetValue("Options\\FeedbackAcceptance", userName.ToLower(), isAllowed ? -1 : 0);
        }

        /// <summary>
        /// Read once per instance, so changing the option needs a new CommonSettings.
        /// </summary>
        public bool IsUnicodeAware => this._isUnicodeAware ?? (this._isUnicodeAware = _configurationAccess.LocalMachineConfig.QueryValueInt32("Options", "IsUnicodeAware", 0) != 0).Value;
    }
}
