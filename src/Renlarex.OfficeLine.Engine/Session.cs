/*
 * Opens and guards one user's connection to the application's data sources and licences. The
 * constructor checks the multi-user server and the subscription, and may show messages or throw
 * before any manager exists. Open then runs InternalOpen, which checks configuration, licence,
 * code security and credentials, opens the devices and enforces named users. Only after all of
 * that does it mark the session valid. GetMandant, TryGetMandant and CreateMandant refuse to work
 * until then, and Close or Dispose clears the flag again. The code-security results are cached in
 * static fields, so every Session in the process shares them, and IsCodeSecurityActive and
 * IsDefaultUserAllowed compute them at most once per process, apart from the hosted-server
 * shortcut.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Globalization;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

using Renlarex.Core.Licensing;
using Renlarex.Core.Logging;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Resources;
using Renlarex.Core.Security;
using Renlarex.Core.Tools;
using Renlarex.Licensing.OfficeLine;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Devices.Global;
using Renlarex.OfficeLine.Data.Devices.Main;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Internal;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Customizing;
using Renlarex.OfficeLine.Shared.Licensing;
using Renlarex.OfficeLine.Security;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Engine
{
    public class Session : IDisposable
    {
        #region Privates

        /// <summary>
        /// Static, so every Session in the process shares this logger. It is used by SetServiceKey
        /// and CheckFileSignature.
        /// </summary>
        private static readonly ILogger _logger = TraceLog.Logger.InContext(nameof(Session));

        private const string SlsSupportEMailAddressGerman = "support@vendor.example";

        /// <summary>
        /// Assigned a fresh Guid in the constructor and never changed afterwards.
        /// </summary>
        private readonly Guid _id;
        private readonly SessionBehavior _sessionBehavior;
        private readonly DeviceManager _deviceManager;
        private readonly MandantManager _mandantManager;
        private readonly ApplicationToken _applicationToken;
        /// <summary>
        /// May be null. The Show methods use null-conditional calls, and CheckCodeSecurity tests
        /// for null before using it.
        /// </summary>
        private readonly IClientCallback _clientCallback;
        /// <summary>
        /// Passed unchanged to DeviceManager.Open in InternalOpen. The shorter constructor supplies
        /// an empty string here.
        /// </summary>
        private readonly string _linkedTablesList;
        /// <summary>
        /// Each session owns its own instance. InternalOpen attaches it to the engine's state info
        /// as its last step before validation, and Detach releases it.
        /// </summary>
        private readonly ApplicationStateInfo _applicationStateInfo = new ApplicationStateInfo();

        /// <summary>
        /// Not readonly, because both Detach and Dispose set it to null. InternalOpen reads it for
        /// the state-info attach, and Dispose reads it to leave the session manager.
        /// </summary>
        private ApplicationEngineInstance _applicationEngine;
        private Benutzer _benutzer;
        private ILicense _license;
        /// <summary>
        /// Internal so other engine code can read it. Built from the credential after InternalOpen
        /// has possibly filled that credential in place. ChangeUserContext replaces it for any
        /// credential that is not the default one, and Dispose disposes the current instance.
        /// </summary>
        internal SecureCredential _secureCredential;
        /// <summary>
        /// Set to true only as the final statement of InternalOpen. InternalOpen resets it at its
        /// start, and Close and Dispose reset it too, so a failed open leaves the session invalid.
        /// </summary>
        private bool _isValid;
        /// <summary>
        /// These three fields are filled together by SetServiceKey and cleared together on any
        /// rejected key. SetApplicationTokenAnnotations and the named-user check in InternalOpen
        /// read them, so SetServiceKey must run before Open or ChangeUserContext to have any
        /// effect.
        /// </summary>
        private DateTime? _serviceClientStartTime;
        private bool? _serviceClientContainsPPS;
        private string _serviceClientXrmType;
        private bool _disposed;

        // Code-Security

        private static short _isCodeSecurityActive;
        /// <summary>
        /// Like _isCodeSecurityActive on the line above, this is a static tri-state cache shared
        /// across sessions. 0 means not yet checked, 1 means the check failed or is off, and 2
        /// means it passed. Once it leaves 0 it is not reset anywhere in this class.
        /// </summary>
        private static short _isAdpAdeChecked;
        /// <summary>
        /// Static and null until IsDefaultUserAllowed computes it. After that the first result is
        /// reused for the life of the process.
        /// </summary>
        private static bool? _isDefaultUserAllowed;

        #endregion

        #region Concstruction and Destruction

        /// <summary>
        /// Delegates to the full constructor with an empty linked-tables list.
        /// </summary>
        internal Session(ApplicationEngineInstance applicationEngine, ApplicationToken applicationToken,
            IClientCallback clientCallback, SessionBehavior sessionBehavior)
            : this(applicationEngine, applicationToken, clientCallback, sessionBehavior, "")
        {
        }

        /// <summary>
        /// The checks run before any field except the callback is set. If the server check or the
        /// subscription check throws, no MandantManager or DeviceManager is created.
        /// </summary>
        internal Session(ApplicationEngineInstance applicationEngine, ApplicationToken applicationToken,
            IClientCallback clientCallback, SessionBehavior sessionBehavior, string linkedTablesList)
        {
            // This null check runs before the multi-user server check and the subscription check,
            // so a missing token fails without contacting anything.
            if (applicationToken == null)
            {
                throw EngineExceptionMananger.ArgumentNull(nameof(applicationToken));
            }

            // Must be assigned before CheckSubscription, because its ShowError and ShowWarning
            // calls go through this callback.
            _clientCallback = clientCallback;

            // Checks the multi-user service against the minimum server version before any licence
            // work. InternalOpen repeats this check later with extra logging.
            MultiUserSession.ValidateServerConnection(CommonConstants.MinMultiUserServiceServerVersion);

            // Assigns a static setting on Localization, so the result affects more than this
            // session. The value comes from the licence's check of the language that matches the
            // current UI culture.
            Localization.UseNlsResource = LicenseService.LicenseInfo.ValidateUserLanguageForExistingLicense(
                NlsResourceManager.NlsLanguageId(CultureInfo.CurrentCulture));

            // This call can throw InvalidLicenseException, which aborts construction.
            CheckSubscription();

            _id = Guid.NewGuid();
            _sessionBehavior = sessionBehavior;
            _applicationEngine = applicationEngine;
            // The manager receives this session, which it is given before the session is valid.
            // Its mandant operations are reached through the validity-checked methods below.
            _mandantManager = new MandantManager(this);
            _linkedTablesList = linkedTablesList;
            _applicationToken = applicationToken;
            // The device manager is only constructed here. InternalOpen opens it later with the
            // data source settings and the credential.
            _deviceManager = new DeviceManager(_applicationToken, _clientCallback, _sessionBehavior);
        }

        /// <summary>
        /// Writes an exec-information marker first, then leaves if no subscription is active.
        /// Otherwise it tries to load the server licence string into the subscription licence
        /// adapter. After that it checks expiry and then near-expiry. An expired subscription whose
        /// date is missing (isInvalid) shows an error and throws. An expired but well-formed
        /// subscription rewrites the marker, shows an error, logs the end date and returns without
        /// throwing. A near-expiry only produces a warning.
        /// </summary>
        private void CheckSubscription()
        {
            WriteExecInformation(false);
            if (!SlsEntitlement.IsSubscriptionActive())
            {
                Logger.LogInformation("IsSubscriptionActive: {0}", false);
                return;
            }

            Logger.LogInformation("IsSubscriptionActive: {0}", true);
            // If reading the entitlement throws, the failure is logged as a warning and swallowed.
            // The licence replacement is then skipped, but the expiry checks below still run.
            SlsEntitlementInstance slsEntitlementInstance = null;
            bool succeeded;
            try
            {
                slsEntitlementInstance = SlsEntitlement.Current;
                succeeded = true;
            }
            catch (Exception e)
            {
                Logger.LogWarning("Fehler beim Ermitteln der Lizenzinformationen vom SLS: {0}", e.ToString());
                succeeded = false;
            }

            if (succeeded)
            {
                // Replaces the current licence with the server string without further validation.
                // This happens only when the entitlement was read successfully.
                var licenseAdapter = LicenseService.SubscriptionLicenseAdapter;
                var serverLicense = slsEntitlementInstance.GetServerLicenseString();
                licenseAdapter.ReplaceCurrentLicenseWithoutCheck(serverLicense);
            }

            // The callee sets this through ref. A non-empty outcome together with isInvalid set
            // means a missing subscription date, which is the fatal case.
            bool isInvalid = false;
            var subscriptionValidityOutcome = SlsEntitlement.IsSubscriptionExpired(ref isInvalid);
            if (!string.IsNullOrEmpty(subscriptionValidityOutcome))
            {
                if (isInvalid)
                {
                    ShowError(subscriptionValidityOutcome);
                    Logger.LogInformation("Das Programm wird aufgrund eines fehlenden Subskriptionsdatums beendet.");
                    throw new InvalidLicenseException(Resources.MissingSubscriptionDateError);
                }

                // Runs a second time with true, overwriting the marker written at the start of the
                // method. Only this expired-but-valid path reaches it.
                WriteExecInformation(true);
                ShowError(subscriptionValidityOutcome);
                Logger.LogInformation("CheckSubscription: Die Subskription ist am {0} abgelaufen.",
                    SlsEntitlement.GetSubscriptionEndDate().Value.ToString("dd.MM.yyyy"));
                return;
            }

            // Reached only when the expiry check returned an empty outcome. An empty result here
            // means the subscription is neither expired nor about to expire, so the method ends
            // silently.
            subscriptionValidityOutcome = SlsEntitlement.IsSubscriptionToExpire(ref isInvalid);
            if (string.IsNullOrEmpty(subscriptionValidityOutcome)) return;

            if (isInvalid)
            {
                ShowError(subscriptionValidityOutcome);
                Logger.LogInformation("Das Programm wird aufgrund eines fehlenden Subskriptionsdatums beendet.");
                throw new InvalidLicenseException(Resources.MissingSubscriptionDateError);
            }

            // The near-expiry case only warns. Construction continues normally after it.
            ShowWarning(subscriptionValidityOutcome);
            Logger.LogInformation("CheckSubscription: Warnung vor bevorstehendem Ende der Subskription am {0}.",
                SlsEntitlement.GetSubscriptionEndDate().Value.ToString("dd.MM.yyyy"));
        }

        /// <summary>
        /// ShowInformation, ShowWarning and ShowError share one pattern. Null or empty text throws
        /// ArgumentNullException. Each '|' becomes a line break, so "a|b" is shown on two lines.
        /// With no callback the message is silently dropped. Only the icon passed to ShowMessage
        /// differs between the three.
        /// </summary>
        private void ShowInformation(string text)
        {
            if (string.IsNullOrEmpty(text))
            {
                throw new ArgumentNullException(nameof(text));
            }

            _clientCallback?.ShowMessage(text.Replace("|", Environment.NewLine),
                0, (short) MessageBoxIcon.Information, 0);
        }

        /// <summary>
        /// Same contract as ShowInformation, with the warning icon. CheckSubscription uses it for a
        /// subscription that is about to expire.
        /// </summary>
        private void ShowWarning(string text)
        {
            if (string.IsNullOrEmpty(text))
            {
                throw new ArgumentNullException(nameof(text));
            }

            _clientCallback?.ShowMessage(text.Replace("|", Environment.NewLine),
                0, (short) MessageBoxIcon.Warning, 0);
        }

        /// <summary>
        /// Same contract as ShowInformation, with the error icon. CheckSubscription uses it for
        /// expired or date-less subscriptions.
        /// </summary>
        private void ShowError(string text)
        {
            if (string.IsNullOrEmpty(text))
            {
                throw new ArgumentNullException(nameof(text));
            }

            _clientCallback?.ShowMessage(text.Replace("|", Environment.NewLine),
                0, (short) MessageBoxIcon.Error, 0);
        }

        #endregion

        #region Public Properties

        public Guid Id
        {
            get { return _id; }
        }

        public ApplicationStateInfo ApplicationStateInfo
        {
            get { return _applicationStateInfo; }
        }

        /// <summary>
        /// Reflects _isValid. It is true only between a fully successful InternalOpen and the next
        /// Close or Dispose.
        /// </summary>
        public bool IsValid
        {
            get { return _isValid; }
        }

        public Benutzer Benutzer
        {
            get { return _benutzer; }
        }

        public DeviceManager Devices
        {
            get { return _deviceManager; }
        }

        public ILicense License
        {
            get { return _license; }
        }

        public ApplicationToken ApplicationToken
        {
            get { return _applicationToken; }
        }

        /// <summary>
        /// These three internal getters expose what SetServiceKey parsed. Each is null when no key
        /// was set or the key was rejected.
        /// </summary>
        internal DateTime? ServiceClientStartTime
        {
            get { return _serviceClientStartTime; }
        }

        internal bool? ServiceClientContainsPPS
        {
            get { return _serviceClientContainsPPS; }
        }

        internal string ServiceClientXrmType
        {
            get { return _serviceClientXrmType; }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Both Open overloads end in InternalOpen. This one takes the settings as given.
        /// </summary>
        public void Open(DataSourceSettings dataSourceSettingsMain, NamePasswordCredential credential)
        {
            InternalOpen(dataSourceSettingsMain, credential);
        }

        /// <summary>
        /// Resolves the named data source through MainDevice before opening. A lookup failure
        /// happens before any check in InternalOpen.
        /// </summary>
        public void Open(string dataSourceName, NamePasswordCredential credential)
        {
            DataSourceSettings dataSourceSettings = MainDevice.GetDataSourceSettings(dataSourceName);
            InternalOpen(dataSourceSettings, credential);
        }

        /// <summary>
        /// Throws InvalidSession unless a successful open has set _isValid. After the check, the
        /// lookup is delegated to the mandant manager.
        /// </summary>
        public Mandant GetMandant(short mandantId)
        {
            if (!_isValid)
            {
                throw EngineExceptionMananger.InvalidSession();
            }

            return _mandantManager.GetMandant(mandantId);
        }

        /// <summary>
        /// Same validity guard as GetMandant. How a missing mandant is reported is decided by
        /// MandantManager.TryGetMandant.
        /// </summary>
        public Mandant TryGetMandant(short mandantId)
        {
            if (!_isValid)
            {
                throw EngineExceptionMananger.InvalidSession();
            }

            return _mandantManager.TryGetMandant(mandantId);
        }

        /// <summary>
        /// Opens non-exclusively and without a security instance.
        /// </summary>
        public Mandant CreateMandant(short mandantId)
        {
            return CreateMandant(mandantId, false, null);
        }

        public Mandant CreateMandant(short mandantId, bool openExclusive)
        {
            return CreateMandant(mandantId, openExclusive, null);
        }

        /// <summary>
        /// Every CreateMandant overload ends here, so all of them share this validity guard.
        /// </summary>
        public Mandant CreateMandant(short mandantId, bool openExclusive, OLSecurity securityInstance)
        {
            if (!_isValid)
            {
                throw EngineExceptionMananger.InvalidSession();
            }

            return _mandantManager.CreateMandant(mandantId, openExclusive, securityInstance);
        }

        /// <summary>
        /// Has no validity check, so it still reaches the mandant manager after Close.
        /// </summary>
        public void RemoveMandant(Mandant mandant)
        {
            _mandantManager.RemoveMandant(mandant);
        }

        /// <summary>
        /// Null and validity are checked first. Then the devices, the Benutzer name, the token
        /// annotations and licence (only if a licence was already loaded) and the mandants are
        /// switched to the new user, in that order. Any exception in that sequence closes the
        /// session, making it invalid, before it is rethrown.
        /// </summary>
        public void ChangeUserContext(NamePasswordCredential credential)
        {
            if (credential == null)
            {
                throw EngineExceptionMananger.ArgumentNull(nameof(credential));
            }

            if (!_isValid)
            {
                throw EngineExceptionMananger.InvalidSession();
            }

            // A default credential keeps the existing secure credential. Any other credential
            // replaces it before the switch runs.
            if (!NamePasswordCredentialExtentions.UseDefaultCredential(credential))
            {
                _secureCredential = new SecureCredential(credential);
            }

            try
            {
                if (_deviceManager != null)
                {
                    _deviceManager.ChangeUserContext(credential);
                }

                string userName = NamePasswordCredentialExtentions.GetUserName(credential);
                if (_benutzer != null)
                {
                    _benutzer.Name = userName;
                }

                if (_license != null)
                {
                    // The annotations carry the user name and the user's grants, so they must be
                    // rebuilt before the licence is requested again for the same token.
                    SetApplicationTokenAnnotations(userName);

                    _license = LicenseService.LicenseInfo.GetLicense(_applicationToken);
                    // A failed licence throws inside the try block. The catch below therefore
                    // closes the session before the exception reaches the caller.
                    if (_license.Failed)
                    {
                        LogManager.GetWindowsEventLogLogger().Error($"Invalid License: {_license.ReasonForFailure}", nameof(Session));
                        throw EngineExceptionMananger.InvalidLicense(_license.ReasonForFailure);
                    }
                }

                if (_mandantManager != null)
                {
                    _mandantManager.ChangeUserContext(userName);
                }
            }
            catch (Exception)
            {
                // Close clears _isValid, so mandant calls are refused after a failed switch until
                // the session is opened again.
                Close();
                throw;
            }
        }

        /// <summary>
        /// Closes the devices first, then the mandants, then clears the valid flag. It neither
        /// disposes the secure credential nor leaves the engine's session manager. Dispose does
        /// those things after calling Close.
        /// </summary>
        public void Close()
        {
            if (_deviceManager != null)
            {
                _deviceManager.Close();
            }

            if (_mandantManager != null)
            {
                _mandantManager.Close();
            }

            _isValid = false;
        }

        /// <summary>
        /// A null or empty key clears all three service-client fields. Otherwise the key is
        /// decrypted with a key built from a fixed prefix and the lowercased configured server
        /// name. The decrypted text must hold exactly three '|'-separated parts: a start time, an
        /// application name, and an XRM type. A failed decryption, a wrong part count or an
        /// unparsable time each log an error, reset all three fields and return.
        /// </summary>
        public void SetServiceKey(string serviceKey)
        {
            if (string.IsNullOrEmpty(serviceKey))
            {
                _serviceClientStartTime = null;
                _serviceClientContainsPPS = null;
                _serviceClientXrmType = null;
                return;
            }

            var decryptServiceKey = Crypto.Decrypt(serviceKey,
                "ServiceClient_" + ConfigurationService.CommonSettings.ServerName.ToLower());
            // Both an empty result and the "#Corrupt#" marker returned by decryption count as
            // failures here.
            if (string.IsNullOrEmpty(decryptServiceKey) || decryptServiceKey == "#Corrupt#")
            {
                _logger.LogError("SetServiceKey: Der übergebene ServiceKey ist ungültig (1).");
                _serviceClientStartTime = null;
                _serviceClientContainsPPS = null;
                _serviceClientXrmType = null;
                return;
            }

            // Empty entries are dropped before counting. For example, "t||name|xrm" still yields
            // three parts, while "t|name" yields two and is rejected.
            var parts = decryptServiceKey.Split(new[] {'|'}, StringSplitOptions.RemoveEmptyEntries);
            if (parts.Length != 3)
            {
                _logger.LogError("SetServiceKey: Der übergebene ServiceKey ist ungültig (2).");
                _serviceClientStartTime = null;
                _serviceClientContainsPPS = null;
                _serviceClientXrmType = null;
                return;
            }

            // Parses with the current culture. The second and third parts are evaluated only after
            // the time has been accepted.
            if (!DateTime.TryParse(parts[0], out var startTimeKey))
            {
                _logger.LogError("SetServiceKey: Der Wert '{0}' ist kein gültiges ServiceKey-Element (1).", parts[0]);
                _serviceClientStartTime = null;
                _serviceClientContainsPPS = null;
                _serviceClientXrmType = null;
                return;
            }

            _serviceClientStartTime = startTimeKey;

            // An exact match on the Abf token name gives false, and that name followed by "PPS"
            // gives true. Any other value gives null, which does not reject the key.
            if (parts[1] == ApplicationToken.Abf.Name)
            {
                _serviceClientContainsPPS = false;
            }
            else if (parts[1] == ApplicationToken.Abf.Name + "PPS")
            {
                _serviceClientContainsPPS = true;
            }
            else
            {
                _serviceClientContainsPPS = null;
            }

            // Case-insensitive membership test against the three XRM token names. The value is
            // stored with the casing it had in the key, and a non-matching value only leaves the
            // type null.
            if (new[]
                {
                    ApplicationToken.XRMBasic.Name, ApplicationToken.XRMProfessional.Name,
                    ApplicationToken.XRMEnterprise.Name
                }
                .Contains(parts[2], StringComparison.OrdinalIgnoreCase))
            {
                _serviceClientXrmType = parts[2];
            }
            else
            {
                _serviceClientXrmType = null;
            }

            _logger.LogInformation("SetServiceKey: Der übergebene ServiceKey wurde akzeptiert.");
        }

        #endregion

        #region Internal Properties

        internal MandantManager MandantManager
        {
            get { return _mandantManager; }
        }

        internal SessionBehavior SessionBehavior
        {
            get { return _sessionBehavior; }
        }

        internal IClientCallback ClientCallback
        {
            get { return _clientCallback; }
        }

        #endregion

        #region Internal Methods

        /// <summary>
        /// Only drops the engine reference and detaches the state info. Unlike Dispose, it does not
        /// call the session manager's DetachSession and does not close anything.
        /// </summary>
        internal void Detach()
        {
            _applicationEngine = null;

            _applicationStateInfo?.Detach();
        }

        /// <summary>
        /// The order matters. The validity flag is cleared first. Configuration, the multi-user
        /// service and the licence are checked before code security. Credentials are resolved
        /// before the devices open. The named-user checks run after Benutzer exists. The session is
        /// marked valid only when everything has passed. Each failure that is logged to the Windows
        /// event log is rethrown or turned into an exception, so _isValid stays false.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private void InternalOpen(DataSourceSettings dataSourceSettingsMain, NamePasswordCredential credential)
        {
            _isValid = false;

            if (credential == null)
            {
                throw new ArgumentNullException(nameof(credential));
            }

            try
            {
                // A configuration failure is logged to the Windows event log and rethrown
                // unchanged.
                ConfigurationService.ValidateSettings();
            }
            catch (Exception e)
            {
                LogManager.GetWindowsEventLogLogger().Error($"Invalid Configuration: {e}", nameof(Session));
                throw;
            }

            try
            {
                MultiUserSession.ValidateServerConnection(CommonConstants.MinMultiUserServiceServerVersion);
            }
            catch (Exception e)
            {
                LogManager.GetWindowsEventLogLogger().Error($"Invalid MultiUser Service: {e}", nameof(Session));
                throw;
            }

            string userName = NamePasswordCredentialExtentions.GetUserName(credential);
            if (string.IsNullOrEmpty(userName))
            {
                userName = Environment.UserDomainName + @"\" + Environment.UserName;
            }

            // Must run before GetLicense, because the licence is evaluated for the token carrying
            // these user annotations.
            SetApplicationTokenAnnotations(userName);

            _license = LicenseService.LicenseInfo.GetLicense(_applicationToken);
            if (_license.Failed)
            {
                LogManager.GetWindowsEventLogLogger().Error($"Invalid License: {_license.ReasonForFailure}", nameof(Session));
                throw EngineExceptionMananger.InvalidLicense(_license.ReasonForFailure);
            }

            //-- Code-Security --------------------------

            if (!ConfigurationService.CommonSettings.IsHostedServer)
            {
                // Skipped on a hosted server. Otherwise it runs after GetLicense because
                // CheckCodeSecurity reads License.SerialNumber.
                if (!CheckCodeSecurity(_applicationToken.Name, _clientCallback))
                {
                    LogManager.GetWindowsEventLogLogger().Error($"Code Security Check failed.", nameof(Session));
                    throw EngineExceptionMananger.CheckCodeSecurityFailed();
                }
            }

            //-- Behandlung des internen Benutzers ------

            if (NamePasswordCredentialExtentions.UseDefaultCredential(credential))
            {
                // The default credential is filled in place with the stored default-user
                // credentials for this data source. That happens only when IsDefaultUserAllowed
                // passes; otherwise the open fails.
                if (IsDefaultUserAllowed())
                {
                    var defaultCredentials =
                        Protection.GetSecureDatabaseUserManager().GetDefaultUserCredential(dataSourceSettingsMain.Name);
                    if (defaultCredentials == null)
                    {
                        LogManager.GetWindowsEventLogLogger().Error($"Getting Proxy-User failed.", nameof(Session));
                        throw new OfficeLineException("Verbindungsinformationen des internen Benutzers konnten nicht ermittelt werden.");
                    }

                    NamePasswordCredentialExtentions.SetCredential(credential, defaultCredentials);
                }
                else
                {
                    LogManager.GetWindowsEventLogLogger().Error($"Proxy-User not allowed.", nameof(Session));
                    throw new OfficeLineException("Die Verbindung mit internem Benutzer ist nicht erlaubt.");
                }
            }
            else
            {
                // In this mode the stored credentials for the process's Windows account and the
                // target database overwrite whatever the caller passed. A missing entry fails the
                // open.
                if (ConfigurationService.CommonSettings.IsSOOE)
                {
                    var usernameAndDomain = Environment.UserDomainName + @"\" + Environment.UserName;
                    var secureCredentials = Protection.GetSecureDatabaseUserManager()
                        .GetDatabaseUserCredential(usernameAndDomain, dataSourceSettingsMain.DatabaseName);
                    if (secureCredentials == null)
                    {
                        LogManager.GetWindowsEventLogLogger()
                            .Error($"Not able to get credentials for: {usernameAndDomain}", nameof(Session));
                        throw new OfficeLineException("Die Verbindungsinformationen des Benutzers konnten nicht ermittelt werden.");
                    }

                    NamePasswordCredentialExtentions.SetCredential(credential, secureCredentials);
                }
            }

            // Built after the credential may have been filled in place, so it holds the
            // credentials actually used to open the devices.
            _secureCredential = new SecureCredential(credential);

            try
            {
                // An opening failure is logged and rethrown. Devices are not closed here, and
                // _isValid stays false.
                _deviceManager.Open(dataSourceSettingsMain, credential, _linkedTablesList);
            }
            catch (Exception e)
            {
                LogManager.GetWindowsEventLogLogger().Error($"Error on opening datasources: {e}", nameof(Session));
                throw;
            }

            // Outside hosted servers, the combined length of server name, database name and user
            // name is capped at 139 in SOOE mode and 99 otherwise. For example, 30 + 40 + 30 = 100
            // fails the normal limit but passes in SOOE mode. On failure the opened devices are
            // closed before the exception is thrown.
            if (!ConfigurationService.CommonSettings.IsHostedServer)
            {
                short maxLength;
                if (ConfigurationService.CommonSettings.IsSOOE)
                    maxLength = 139;
                else
                    maxLength = 99;

                if (dataSourceSettingsMain.ServerName.Length + dataSourceSettingsMain.DatabaseName.Length +
                    NamePasswordCredentialExtentions.GetUserName(credential).Length > maxLength)
                {
                    _deviceManager.Close();
                    LogManager.GetWindowsEventLogLogger().Error($"Server-Name plus DB-Name plus User-Name is longer than {maxLength} characters.", nameof(Session));
                    throw EngineExceptionMananger.OdbcLoginNotPossible(maxLength);
                }
            }

            // Read again because the credential may have been replaced above. Benutzer and the
            // named-user checks therefore use the final name.
            userName = NamePasswordCredentialExtentions.GetUserName(credential);
            _benutzer = new Benutzer(userName, _deviceManager.Main);

            // ABF, Rewe

            if (_applicationToken.Name == ApplicationToken.Abf.Name ||
                _applicationToken.Name == ApplicationToken.Rewe.Name)
            {
                // Named-user checks apply only to the Abf and Rewe tokens. For Abf they are
                // skipped when the upper-cased executable path ends with one of the two listed
                // executable names.
                bool checkNamedUser = true;
                var processFileName = WindowsApi.GetModuleFileName().ToUpperInvariant();
                if (_applicationToken.Name == ApplicationToken.Abf.Name)
                {
                    if (processFileName.EndsWith(@"RENLAREX.OFFICELINE.JOBEXECUTION.EXE") ||
                        processFileName.EndsWith(@"HANDWERK.EXE"))
                    {
                        checkNamedUser = false;
                    }
                }

                if (checkNamedUser)
                {
                    // The System licence must be valid, or the devices are closed and the open
                    // fails.
                    var systemLicense = LicenseService.LicenseInfo.GetLicense(ApplicationToken.System);
                    if (!systemLicense.IsValid())
                    {
                        _deviceManager.Close();
                        LogManager.GetWindowsEventLogLogger().Error($"Invalid License: {Resources.MissingSystemLicense}", nameof(Session));
                        throw EngineExceptionMananger.InvalidNamedUser(Resources.MissingSystemLicense);
                    }

                    // Named users are enforced only when the System licence reports this option.
                    if (systemLicense.OptionAvailable(32768))
                    {
                        NamedUserState maintenanceNamedUserState = NamedUserState.Denied;
                        // The maintenance grant is considered only within 12 hours of the
                        // service-client start time. A start 11.5 hours ago is checked, while one
                        // 13 hours ago, or none at all, leaves the state Denied.
                        if (ServiceClientStartTime != null)
                        {
                            if ((DateTime.Now - ServiceClientStartTime.Value).TotalHours <= 12)
                            {
                                maintenanceNamedUserState = NamedUsers.GetNamedUserState(userName, "Wartung");
                            }
                        }

                        if (maintenanceNamedUserState != NamedUserState.Granted)
                        {
                            // Without a maintenance grant, the user needs a grant for this token,
                            // the full client or the read-only client, tried in that order with
                            // the first grant winning. If none is granted, the devices are closed
                            // and the open fails.
                            var namedUserState = NamedUsers.GetNamedUserState(userName, _applicationToken.Name);
                            if (namedUserState != NamedUserState.Granted)
                            {
                                namedUserState = NamedUsers.GetNamedUserState(userName,
                                    ApplicationToken.FullClient.Name);
                                if (namedUserState != NamedUserState.Granted)
                                {
                                    namedUserState = NamedUsers.GetNamedUserState(userName,
                                        ApplicationToken.ReadOnlyClient.Name);
                                    if (namedUserState != NamedUserState.Granted)
                                    {
                                        _deviceManager.Close();
                                        LogManager.GetWindowsEventLogLogger().Error($"Unknown named user: {userName}", nameof(Session));
                                        throw EngineExceptionMananger.InvalidNamedUser(userName);
                                    }
                                }
                            }
                        }
                    }
                }
            }

            // Assigned on the type, so the most recently opened session supplies the loader.
            // Definitions are then read through that session's global connection.
            DcmDefinitionManager.DefinitionCallback = new DcmManagementCallback
            {
                OnLoading = LoadDcmDefinitions
            };

            // Links this session's state info to the engine's. Detach releases that link again.
            _applicationStateInfo.Attach(_applicationEngine.ApplicationStateInfo);

            _isValid = true;
        }

        /// <summary>
        /// Replaces the token's annotation info on each call, so annotations from an earlier user
        /// do not carry over. With a maintenance grant inside the 12-hour window, the flags from
        /// SetServiceKey decide the annotations. Otherwise the user's own named-user grants decide
        /// them.
        /// </summary>
        private void SetApplicationTokenAnnotations(string userName)
        {
            NamedUserState maintenanceNamedUserState = NamedUserState.Denied;

            _applicationToken.AnnotationsInfo =
                new ApplicationTokenAnnotationsInfo(ApplicationToken.Abf.Name, userName);

            if (ServiceClientStartTime != null)
            {
                if ((DateTime.Now - ServiceClientStartTime.Value).TotalHours <= 12)
                {
                    maintenanceNamedUserState = NamedUsers.GetNamedUserState(userName, "Wartung");
                }
            }

            if (maintenanceNamedUserState == NamedUserState.Granted)
            {
                if (ServiceClientContainsPPS != null)
                {
                    // Only an explicit false from the service key adds the production exclusion. A
                    // null value adds nothing.
                    if (ServiceClientContainsPPS == false)
                    {
                        // NamedUser-Exclusion für spezielle Basic-Exe
                        _applicationToken.AnnotationsInfo.Annotations.Add("-" + ApplicationToken.Produktion.Name);
                    }
                }

                // The service key's XRM type is turned into a token. An annotation is added only
                // when FromName returns a token.
                var serviceClientToken = ApplicationToken.FromName(ServiceClientXrmType);
                if (serviceClientToken != null)
                {
                    _applicationToken.AnnotationsInfo.Annotations.Add(serviceClientToken.Name);
                }
            }
            else
            {
                var productionNamedUserState = NamedUsers.GetNamedUserState(userName, ApplicationToken.Produktion.Name);
                var readOnlyClientNamedUserState =
                    NamedUsers.GetNamedUserState(userName, ApplicationToken.ReadOnlyClient.Name);
                // The production exclusion is added when the user holds neither a Produktion grant
                // nor a ReadOnlyClient grant.
                if (productionNamedUserState != NamedUserState.Granted &&
                    readOnlyClientNamedUserState != NamedUserState.Granted)
                {
                    // NamedUser-Exclusion für spezielle Basic-Exe
                    _applicationToken.AnnotationsInfo.Annotations.Add("-" + ApplicationToken.Produktion.Name);
                }

                // At most one XRM annotation is added, the highest granted level. A user granted
                // both Professional and Basic gets only Professional.
                if (NamedUsers.GetNamedUserState(userName, ApplicationToken.XRMEnterprise.Name) ==
                    NamedUserState.Granted)
                {
                    _applicationToken.AnnotationsInfo.Annotations.Add(ApplicationToken.XRMEnterprise.Name);
                }
                else
                {
                    if (NamedUsers.GetNamedUserState(userName, ApplicationToken.XRMProfessional.Name) ==
                        NamedUserState.Granted)
                    {
                        _applicationToken.AnnotationsInfo.Annotations.Add(ApplicationToken.XRMProfessional.Name);
                    }
                    else
                    {
                        if (NamedUsers.GetNamedUserState(userName, ApplicationToken.XRMBasic.Name) ==
                            NamedUserState.Granted)
                        {
                            _applicationToken.AnnotationsInfo.Annotations.Add(ApplicationToken.XRMBasic.Name);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Runs when the DCM definition manager invokes the callback registered in InternalOpen.
        /// The library version fills both {0} placeholders, selecting the metadata cache table for
        /// this version. Only event-handler mappings whose package row is not deactivated are read.
        /// Every row's key and data are handed to the mapper. A failed query returns false with
        /// nothing loaded, and an empty result still returns true.
        /// </summary>
        private bool LoadDcmDefinitions(DcmContainerMapper mapper)
        {
            var schemaPrefix = CommonConstants.LibraryVersion;
            // Lädt nur die Zuordnungen aus nicht deaktivierten Softwarepaketen.
            const string metadataQuery = "SELECT M.KeyValue as KeyValue, M.Data as Data " +
                                         "FROM USysMetadataCache{0} as M  WITH (NOLOCK,READUNCOMMITTED) " +
                                         "INNER JOIN USysMetadataCache{0} as P " +
                                         "WITH (NOLOCK,READUNCOMMITTED) " +
                                         "ON M.PartnerId = P.PartnerId AND M.PackageId = P.PackageId " +
                                         "AND P.ResourceType = 'Packages' " +
                                         "WHERE P.IsDeactivated <> 1 " +
                                         "AND M.ResourceType='EventHandlerMappings'";
            var commandString = string.Format(metadataQuery, schemaPrefix);

            var result = _deviceManager.Global.GenericConnection.TryExecuteReader(commandString);

            if (!result.State.IsSucceeded)
            {
                return false;
            }

            // The reader is disposed when the loop ends or when mapper.Load throws.
            using (var reader = result.ReturnedResult)
            {
                while (reader.Read())
                {
                    var key = reader.GetString("KeyValue");
                    var value = reader.GetBytes("Data");
                    mapper.Load(key, value);
                }
            }

            return true;
        }

        #endregion

        #region Internal Code-Security Methods

        /// <summary>
        /// A hosted server returns true without touching the cache. Otherwise the first call
        /// decides from the executable path. Four server-side executables pass if their own file
        /// signature verifies, and any other executable gets false. That result is then reused for
        /// the process.
        /// </summary>
        internal bool IsDefaultUserAllowed()
        {
            if (ConfigurationService.CommonSettings.IsHostedServer)
            {
                return true;
            }

            if (_isDefaultUserAllowed == null)
            {
                string processFileName = WindowsApi.GetModuleFileName();
                // With a debugger attached, ".vshost" is removed from the path so the name checks
                // below can match.
                if (Debugger.IsAttached)
                {
                    processFileName = processFileName.Replace(".vshost", "");
                }

                if (processFileName.ToUpperInvariant().EndsWith(@"RENLAREX.APPLICATIONSERVER.ISOLATIONPROCESS.EXE"))
                {
                    // The empty password makes CheckFileSignature use its built-in default first,
                    // with the registry keys as fallback.
                    _isDefaultUserAllowed = CheckFileSignature(processFileName, "");
                }
                else if (processFileName.ToUpperInvariant().EndsWith(@"RENLAREX.APPLICATIONSERVER.WINDOWSSERVICE.EXE"))
                {
                    _isDefaultUserAllowed = CheckFileSignature(processFileName, "");
                }
                else if (processFileName.ToUpperInvariant().EndsWith(@"RENLAREX.APPLICATIONSERVER.CONSOLEHOST.EXE"))
                {
                    _isDefaultUserAllowed = CheckFileSignature(processFileName, "");
                }
                else if (processFileName.ToUpperInvariant().EndsWith(@"RENLAREX.STS.EXE"))
                {
                    _isDefaultUserAllowed = CheckFileSignature(processFileName, "");
                }
                else
                {
                    _isDefaultUserAllowed = false;
                }
            }

            return _isDefaultUserAllowed.Value;
        }

        /// <summary>
        /// Returns true when code security is off. With a client callback that supports client
        /// connections, the signature check is delegated to the client once per process and cached
        /// in _isAdpAdeChecked. Otherwise the process executable's signature is checked first. If
        /// that fails, a specific loaded module is checked for the known token names. The last
        /// fallback requires the HANDWERK.EXE host with a loaded KHK module.
        /// </summary>
        private bool CheckCodeSecurity(string callingApplicationName, IClientCallback clientCallback)
        {
            if (IsCodeSecurityActive())
            {
                if ((clientCallback != null) && clientCallback.SupportsClientConnection)
                {
                    if (_isAdpAdeChecked == 0)
                    {
                        // The calling application name is sent with a leading "*". Whatever result
                        // comes back is cached for every later session.
                        if (clientCallback.VerifySignatures("*" + callingApplicationName))
                        {
                            _isAdpAdeChecked = 2;
                        }
                        else
                        {
                            _isAdpAdeChecked = 1;
                        }
                    }

                    return _isAdpAdeChecked == 2;
                }
                else
                {
                    // A verified signature on the executable itself ends the check with true,
                    // before any loaded module is examined.
                    var processFileName = WindowsApi.GetModuleFileName();

                    if (CheckFileSignature(processFileName, ""))
                    {
                        return true;
                    }

                    var loadedModules = WindowsApi.GetLoadedModules();

                    // Token names are compared case-sensitively. If the expected module for a
                    // named token is not loaded, control falls through to the final HANDWERK.EXE
                    // check.
                    if ("OL-BI".Equals(_applicationToken.Name))
                    {
                        if (loadedModules.Exists(VerifyBiDll))
                        {
                            return CheckFileSignature(loadedModules.Find(VerifyBiDll), "BIAdapterInterface");
                        }
                    }
                    else if ("OL-BI-20".Equals(_applicationToken.Name))
                    {
                        if (loadedModules.Exists(VerifyBi20Dll))
                        {
                            return CheckFileSignature(loadedModules.Find(VerifyBi20Dll), "BIAdapterInterface");
                        }
                    }
                    else if ("OL-BI-25".Equals(_applicationToken.Name))
                    {
                        if (loadedModules.Exists(VerifyBi25Dll))
                        {
                            return CheckFileSignature(loadedModules.Find(VerifyBi25Dll), "BIAdapterInterface");
                        }
                    }
                    else if ("OL-ZW".Equals(_applicationToken.Name))
                    {
                        if (loadedModules.Exists(VerifyZwDll))
                        {
                            return CheckFileSignature(loadedModules.Find(VerifyZwDll), "spAG.ZW.DataAccessLayer");
                        }
                    }
                    else if ("AufgabenCenter".Equals(_applicationToken.Name))
                    {
                        if (loadedModules.Exists(VerifyLordetixDll))
                        {
                            // A licence with this serial number returns true without any signature
                            // check on the module.
                            if (License.SerialNumber == 101170293)
                            {
                                return true;
                            }
                            else
                            {
                                return CheckFileSignature(loadedModules.Find(VerifyLordetixDll), "OLSysData");
                            }
                        }
                    }
                    else if (License.SerialNumber == 101162630 && loadedModules.Exists(VerifySageInternalDll))
                    {
                        return CheckFileSignature(loadedModules.Find(VerifySageInternalDll), "SageInternalERP");
                    }

                    return processFileName.ToUpperInvariant().EndsWith(@"HANDWERK.EXE") &&
                           loadedModules.Exists(VerifyHwpDll) &&
                           CheckFileSignature(loadedModules.Find(VerifyHwpDll), "KHKLohnFibuDLL");
                }
            }
            else
            {
                return true;
            }
        }

        /// <summary>
        /// The result is cached statically as 1 (inactive) or 2 (active) after the first call. A
        /// value that decryption returns unchanged counts as not set. If AllComputers starts with
        /// "1", code security is off. If NoComputers is "0" or not set, the exception list is
        /// scanned for this computer. Every other path ends active.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool IsCodeSecurityActive()
        {
            if (_isCodeSecurityActive != 0)
            {
                return _isCodeSecurityActive == 2;
            }

            // Computer

            var gValueComputers = Convert.ToString(
                ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(@"Security\Computers",
                    "AllComputers", ""), CultureInfo.InvariantCulture);
            var gValueDecryptedComputers =
                Protection.DecryptCodeSecurity(gValueComputers, ConfigurationService.CommonSettings.ServerName.ToLower());
            // Decryption handing back its input unchanged is treated as "0". Otherwise only the
            // first character of the decrypted text is compared.
            if (StringHelper.AreEqual(gValueDecryptedComputers, gValueComputers, false))
            {
                gValueDecryptedComputers = "0";
            }
            else
            {
                gValueDecryptedComputers = gValueDecryptedComputers.Substring(0, 1);
            }

            // An AllComputers flag of "1" disables code security for the whole process.
            if (gValueDecryptedComputers == "1")
            {
                _isCodeSecurityActive = 1;
                return false;
            }

            gValueComputers = Convert.ToString(
                ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(@"Security\Computers",
                    "NoComputers", ""), CultureInfo.InvariantCulture);
            gValueDecryptedComputers =
                Protection.DecryptCodeSecurity(gValueComputers, ConfigurationService.CommonSettings.ServerName.ToLower());
            if (StringHelper.AreEqual(gValueDecryptedComputers, gValueComputers, false))
            {
                gValueDecryptedComputers = "0";
            }
            else
            {
                gValueDecryptedComputers = gValueDecryptedComputers.Substring(0, 1);
            }

            // Only this case scans the exception list. With any other NoComputers value, including
            // "1", the method goes straight to active.
            if (gValueDecryptedComputers == "0")
            {
                var subKeyNames =
                    ConfigurationService.ConfigurationAccess.RemoteRegistry.EnumValue(@"Security\Computers\Exceptions");
                if (subKeyNames != null)
                {
                    // The bounds cover every value name that EnumValue returned. Each name's value
                    // is decrypted and compared case-insensitively with the computer name, and the
                    // first match disables code security.
                    for (var i = subKeyNames.GetLowerBound(0); i <= subKeyNames.GetUpperBound(0); i++)
                    {
                        gValueComputers = Convert.ToString(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(
                            @"Security\Computers\Exceptions",
                            subKeyNames[i], ""), CultureInfo.InvariantCulture);
                        gValueDecryptedComputers = Protection.DecryptCodeSecurity(gValueComputers,
                            ConfigurationService.CommonSettings.ServerName.ToLower());
                        if (StringHelper.AreEqual(gValueDecryptedComputers, gValueComputers, false))
                        {
                            gValueDecryptedComputers = "";
                        }

                        if (StringHelper.EqualsIgnCase(MultiUserClientConnection.ClientComputerName,
                            gValueDecryptedComputers))
                        {
                            // Der Standardrechner ist in der Ausnahmeliste -> also nicht prüfen
                            _isCodeSecurityActive = 1;
                            return false;
                        }

                        // The local computer name is compared only when no client computer name is
                        // known.
                        if (string.IsNullOrEmpty(MultiUserClientConnection.ClientComputerName) &&
                            StringHelper.EqualsIgnCase(MultiUserClientConnection.LocalComputerName,
                                gValueDecryptedComputers))
                        {
                            // Der Remoterechner ist in der Ausnahmeliste -> also nicht prüfen
                            _isCodeSecurityActive = 1;
                            return false;
                        }
                    }
                }
            }

            _isCodeSecurityActive = 2;
            return true;
        }

        /// <summary>
        /// Filling the static cache here moves the registry reads ahead of the first Open.
        /// </summary>
        public static void Preload()
        {
            IsCodeSecurityActive();
        }

        /// <summary>
        /// Each Verify* method compares, case-insensitively, the last characters of a module path
        /// with one file name, taking as many characters as that name's length. The length guard
        /// keeps Substring in range. For example, "C:\x\khkfibu.dll" ends in "KHKFIBU.DLL" once
        /// upper-cased and matches.
        /// </summary>
        private static bool VerifyHwpDll(string moduleName)
        {
            if ((moduleName.Length >= 11))
            {
                if (moduleName.Substring(moduleName.Length - 11).ToUpperInvariant() == "KHKFIBU.DLL" ||
                    moduleName.Substring(moduleName.Length - 11).ToUpperInvariant() == "KHKLOHN.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 15 is the length of "OLBIADAPTER.DLL".
        /// </summary>
        private static bool VerifyBiDll(string moduleName)
        {
            if (moduleName.Length >= 15)
            {
                if (moduleName.Substring(moduleName.Length - 15).ToUpperInvariant() == "OLBIADAPTER.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 19 is the length of "OL51BI20ADAPTER.DLL".
        /// </summary>
        private static bool VerifyBi20Dll(string moduleName)
        {
            if (moduleName.Length >= 19)
            {
                if (moduleName.Substring(moduleName.Length - 19).ToUpperInvariant() == "OL51BI20ADAPTER.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 19 is the length of "OL81BI25ADAPTER.DLL".
        /// </summary>
        private static bool VerifyBi25Dll(string moduleName)
        {
            if (moduleName.Length >= 19)
            {
                if (moduleName.Substring(moduleName.Length - 19).ToUpperInvariant() == "OL81BI25ADAPTER.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 27 is the length of "SPAG.ZW.DATAACCESSLAYER.DLL".
        /// </summary>
        private static bool VerifyZwDll(string moduleName)
        {
            if (moduleName.Length >= 27)
            {
                if (moduleName.Substring(moduleName.Length - 27).ToUpperInvariant() == "SPAG.ZW.DATAACCESSLAYER.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 18 is the length of "LSINFOSYSTEM81.DLL".
        /// </summary>
        private static bool VerifyLordetixDll(string moduleName)
        {
            if (moduleName.Length >= 18)
            {
                if (moduleName.Substring(moduleName.Length - 18).ToUpperInvariant() == "LSINFOSYSTEM81.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// 32 is the length of the adapter file name compared below.
        /// </summary>
        private static bool VerifySageInternalDll(string moduleName)
        {
            if (moduleName.Length >= 32)
            {
                if (moduleName.Substring(moduleName.Length - 32).ToUpperInvariant() ==
                    "SAGE.ERP.ADAPTER.OLEVOLUTION.DLL")
                {
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Verifies first with the given password, or a built-in default when it is empty. If that
        /// fails, each subkey under Security\Keys is tried in turn, and the loop stops at the first
        /// success. The result is true only for VerificationState.Success.
        /// </summary>
        private static bool CheckFileSignature(string fileName, string passWord)
        {
            _logger.LogInformation(nameof(CheckFileSignature));
            SecurityServices securityServices = new SecurityServices();

            passWord = string.IsNullOrEmpty(passWord) ? "OLSysData" : passWord;
            SecurityServices.VerificationState verification = securityServices.VerifySignature(fileName, passWord);
            if (verification != SecurityServices.VerificationState.Success)
            {
                string[] subKeyNames =
                    ConfigurationService.ConfigurationAccess.RemoteRegistry.EnumKey(@"Security\Keys");
                if (subKeyNames != null)
                {
                    for (int i = subKeyNames.GetLowerBound(0); i <= subKeyNames.GetUpperBound(0); i++)
                    {
                        Object registryValue =
                            ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(@"Security\Keys\" + subKeyNames[i],
                                "Password", "");
                        string stringValue = Convert.ToString(registryValue, CultureInfo.InvariantCulture);
                        string decryption =
                            Protection.DecryptCodeSecurity(stringValue,
                                ConfigurationService.CommonSettings.ServerName.ToLower());
                        // A value that decryption returns unchanged becomes empty. That produces
                        // an empty derived password, which is still tried.
                        if (StringHelper.AreEqual(decryption, stringValue, false))
                        {
                            decryption = "";
                        }

                        passWord = "";
                        // Takes the characters at odd indexes, one for each pair. A decrypted
                        // length of 7 gives j = 0..2 and uses indexes 1, 3 and 5, ignoring the
                        // last character.
                        for (int j = 0; j < (decryption.Length / 2); ++j)
                        {
                            passWord += decryption.Substring((j * 2) + 1, 1);
                        }

                        // A fixed suffix is appended to the derived characters before verifying.
                        string displayPassword = passWord + "BP";

                        verification = securityServices.VerifySignature(fileName, displayPassword);

                        if (verification == SecurityServices.VerificationState.Success)
                        {
                            break;
                        }
                    }
                }
            }

            return (verification == SecurityServices.VerificationState.Success);
        }


        /// <summary>
        /// Writes a new GUID in "D" format to the License\ExecInformation registry value. Index 9
        /// is the first hex digit of the second group. An expired call sets it to '9'. A normal
        /// call picks it at random from a set that leaves out '9', so a '9' there comes only from
        /// an expired call.
        /// </summary>
        private void WriteExecInformation(bool isExpired)
        {
            Guid guidExecInfo = Guid.NewGuid();
            char[] arr = guidExecInfo.ToString("D").ToCharArray();

            if (isExpired)
            {
                arr[9] = '9';
            }
            else
            {
                string allowedChars = "abcdef012345678";
                Random rnd = new Random();

                arr[9] = allowedChars[rnd.Next(allowedChars.Length)];
            }

            // Every replacement character is a valid hex digit, so ParseExact accepts the edited
            // string.
            guidExecInfo = Guid.ParseExact(new string(arr), "D");

            ConfigurationService.ConfigurationAccess.RemoteRegistry.SetValue(@"License", "ExecInformation",
                guidExecInfo.ToString());
        }

        #endregion

        #region  IDisposable implementation

        /// <summary>
        /// Runs the managed cleanup and then suppresses the finalizer, which would otherwise call
        /// Dispose(false).
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Calls Dispose(false). Because the cleanup body requires disposing, the finalizer does
        /// nothing.
        /// </summary>
        ~Session()
        {
            Dispose(false);
        }

        /// <summary>
        /// _disposed makes repeated calls do nothing. On the explicit dispose path only, not from
        /// the finalizer, Close runs first, then the session leaves the engine's session manager
        /// and the credential is released.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected virtual void Dispose(bool disposing)
        {
            // Check to see if Dispose has already been called.
            if (!_disposed && disposing)
            {
                Close();

                if (_applicationEngine != null)
                {
                    if (_applicationEngine.SessionManager != null)
                    {
                        // Skipped when Detach has already cleared the engine reference. In that
                        // case the session manager is not told about the dispose.
                        _applicationEngine.SessionManager.DetachSession(this);
                    }

                    _applicationEngine = null;
                }

                if (_secureCredential != null)
                {
                    _secureCredential.Dispose();
                }

                // Called on each explicit dispose, whether or not this session used the secure
                // database user manager.
                Protection.CloseSecureDatabaseUserManager();

                // Note disposing has been done.
                _disposed = true;
                // Already cleared by Close above. It is set again here alongside _disposed.
                _isValid = false;
            }
        }

        #endregion
    }
}
