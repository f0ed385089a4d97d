/*
 * Holds the per-dataset state of a session for one numeric ID. It borrows the session's license,
 * devices, user and callback, and Open then builds a multi-user session, semaphores,
 * change-notification subscriptions, an ObjectFactory of managers and an OLSecurity instance. Most
 * members need Open to have run, because the manager properties, CountryId and the multi-user
 * context properties dereference fields that only InternalOpen sets; a failure while opening or
 * changing user calls Close, which releases semaphores, drops subscriptions, ends the SAIP session
 * and disposes the multi-user session. The remaining members build group SQL filtered by security
 * rules, verify RSA row signatures, write history entries and hand DCM lists to the shared
 * dispatcher.
 */
namespace Renlarex.OfficeLine.Engine {
    using System;
    using System.Collections.Generic;
    using System.Text;
    using System.Linq;
    using System.Data;
    using System.IO;
    using System.Globalization;
    using System.Security;
    using System.Security.Cryptography;
    using System.Runtime.CompilerServices;
    using Renlarex.Core;
    using Renlarex.Core.MultiUser;
    using Renlarex.Core.Diagnostics;
    using Renlarex.Core.Tools;
    using Renlarex.Core.Settings;
    using Renlarex.Core.Logging;
    using Renlarex.OfficeLine.Security;
    using Renlarex.OfficeLine.Internal;
    using Renlarex.OfficeLine.Shared;
    using Renlarex.OfficeLine.Shared.Customizing;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using Renlarex.OfficeLine.Data.Devices;
    using Renlarex.OfficeLine.Data.Configuration;
    using Renlarex.OfficeLine.Data.Sql;
    using System.Linq;
    
    using Renlarex.Settings.OfficeLine;
    using Renlarex.MultiUser.OfficeLine;
    using Renlarex.Licensing.OfficeLine;
    using Renlarex.OfficeLine.Saip;
 
    
    /// <summary>
    /// Implements IDisposable with a finalizer, so Close can also run for an instance that was
    /// never disposed; the _disposed flag turns repeated disposal into a no-op.
    /// </summary>
    public class Mandant : IDisposable
    {
        /// <summary>
        /// These identifiers are inlined into the SQL text of GetLicenseElementsCount and
        /// GetLicenseReportsCount to exclude the matching partner rows, and the partner/package
        /// pair, from the counted metadata.
        /// </summary>
        private const string SagePartnerId = "Sage";
        private const string BrararixTelsavioPartnerId = "104144804";
        private const string BrararixTelsavioXrmPackageId = "BSCRM";
        /// <summary>
        /// Wildcard partner value; GetInputMaskIntern maps a partner equal to SagePartnerId
        /// (compared upper-cased) onto the same '*' value, and the overloads without a partner pass
        /// '*' literally.
        /// </summary>
        private const string _defaultPartnerId = "*";

        #region Members 

        /// <summary>
        /// Created in MultiUserOpen and disposed in Close; it owns the main, mandant-independent
        /// and global contexts to which the semaphores and notification subscriptions are bound, so
        /// it is null before Open and after Close.
        /// </summary>
        private MultiUserSession _multiUserSession;
        /// <summary>
        /// Semaphore on the application token name, taken in exclusive or read mode; it stays null
        /// when SessionBehavior disables semaphores or before Open.
        /// </summary>
        private Semaphore _semaphoreApplication;
        /// <summary>
        /// Read semaphore on the user name in the mandant-independent context; ChangeUserLock
        /// replaces it when the user context changes.
        /// </summary>
        private Semaphore _semaphoreUser;
        /// <summary>
        /// Owning session; Detach and Dispose set it to null, after which members that read it,
        /// such as lock acquisition, BeginSaipSession or the lazy device getters, can no longer
        /// reach the session.
        /// </summary>
        private Session _session;
        /// <summary>
        /// Created in InternalOpen and replaced by OnPermissionsNotificationTriggered; callers read
        /// it through the Security property, which polls for permission changes first.
        /// </summary>
        private OLSecurity _security;
        /// <summary>
        /// Attached to the session's state info only after security creation succeeds, and detached
        /// again in Detach.
        /// </summary>
        private readonly ApplicationStateInfo _applicationStateInfo = new ApplicationStateInfo();
        private ParameterBag _parameterBag;

        private readonly GenericDeviceCollection _devices;
        /// <summary>
        /// The ID keys the main multi-user context, TAN requests, history entries, DatasetName and
        /// the standard-group query parameters.
        /// </summary>
        private readonly short _mandantID;
        /// <summary>
        /// Set by MultiUserOpen before AquireLocks reads it to choose the application lock mode.
        /// </summary>
        private bool _isExclusive;

        /// <summary>
        /// Taken from the session; its Name keys the user semaphore, the security rule SQL, the
        /// default-group lookup and history entries.
        /// </summary>
        private readonly Benutzer _benutzer;
        /// <summary>
        /// Null until InternalOpen creates it, so the manager properties, CountryId and Preload
        /// cannot be used before Open.
        /// </summary>
        private ObjectFactory _objectFactory;
        private readonly ApplicationToken _applicationToken;
        /// <summary>
        /// A null callback means there is no UI: ValidateMetadateLicense skips its check and
        /// translation queries return an empty translation.
        /// </summary>
        private IClientCallback _clientCallback;
        private readonly ILicense _license;

        /// <summary>
        /// Loaded once in the constructor across all datasets; it is not refreshed later.
        /// </summary>
        private readonly USysSecurityUserHistorySet _historicalUsers;

        /// <summary>
        /// Fixed at construction; the MainDevice property wraps it with notification polling, while
        /// internal code often uses the field directly and skips that polling.
        /// </summary>
        private readonly MainDevice _mainDevice;
        /// <summary>
        /// Both device fields are filled lazily from the session on first access through their
        /// properties.
        /// </summary>
        private GlobalDevice _globalDevice;
        private ApplicationDevice _applicationDevice;

        /// <summary>
        /// Created on first access of TranslationService, which also subscribes the
        /// QueryTranslation handler exactly once.
        /// </summary>
        private TranslationService _translationService;
        /// <summary>
        /// Non-null only while a SAIP session is running; the counter and system-data methods do
        /// nothing while it is null.
        /// </summary>
        private SaipAdapter _saipAdapter;

        /// <summary>
        /// Keys returned by NotificationHandler.Subscribe; they are cleared to null by
        /// ResetNotifications.
        /// </summary>
        private string _userDefinedFieldsNotificationKey;
        private string _permissionsNotificationKey;
        private string _fieldFormatNotificationKey;

        private bool _disposed = false;
        #endregion

        #region Constructor, Initialization

        /// <summary>
        /// Only copies references from the session and loads the user history; the multi-user
        /// session, locks and security are set up later by Open. A null session raises
        /// ArgumentNullException.
        /// </summary>
        internal Mandant(Session session, short mandantID) {
            if (session == null) {
                throw new ArgumentNullException("session");
            }

            _session = session;
            _license = session.License;
            _devices = session.Devices.DevicesCollection;
            _mainDevice = session.Devices.Main;

            _applicationToken = session.ApplicationToken;
            _benutzer = session.Benutzer;
            _clientCallback = session.ClientCallback;
            _mandantID = mandantID;

            // load historical Users from USysSecurityUserHistory, (all from all Mandants)
            _historicalUsers = _mainDevice.Entities.USysSecurityUserHistory.GetList();
            // Resets the shared DcmDispatcher singleton, which is one instance for the whole
            // process, so constructing a new object affects every other user of the dispatcher.
            DcmDispatcher.Instance.Reset();
        }

        /// <summary>
        /// Severs the link to the session without running Close: it detaches the application state
        /// and clears _session, so a later Dispose skips DetachMandant.
        /// </summary>
        internal void Detach() {
            if (_session != null) {
                _applicationStateInfo.Detach();
                _session = null;
            }
        }


        /// <summary>
        /// Switches the user context of an open object; any failure closes it completely before the
        /// exception is rethrown, so the object is left closed rather than half-switched.
        /// </summary>
        public void ChangeUserContext(string userId) {
            try
            {
                InternalChangeUserContext(userId);
            }
            catch
            {
                Close();
                throw;
            }
        }

        /// <summary>
        /// Order matters: the user semaphore is renewed first, so a lock failure aborts before the
        /// multi-user context or the factory caches are touched; then the context is switched,
        /// user- and multi-user-bound factory state is reset, and the SAIP session is restarted.
        /// </summary>
        private void InternalChangeUserContext(string userId)
        {
            if (string.IsNullOrEmpty(userId))
            {
                throw EngineExceptionMananger.ArgumentNull("userId");
            }

            ChangeUserLock();

            // Both guards cover a call made before Open has created the multi-user session and the
            // factory.
            if (_multiUserSession != null)
            {
                _multiUserSession.ChangeUserContext(userId);
            }
            
            if (_objectFactory != null) 
            {
                ((IStatusBoundObject)_objectFactory).Reset(StatusBinding.User | StatusBinding.MultiUser);
            }

            ResetSaipSession();
        }
        #endregion

        #region Lock Management


        /// <summary>
        /// Takes the application semaphore and then the user semaphore; when SessionBehavior
        /// contains DisableSemaphores neither is taken and both fields stay null. It needs the main
        /// and mandant-independent contexts that MultiUserOpen opens just before.
        /// </summary>
        private void AquireLocks() {
            if (BitOperations.IsTrue((int)_session.SessionBehavior, (int)SessionBehavior.DisableSemaphores)) {
                return;
            }

            // The lock lives in the main context opened for this device GUID and ID, keyed by the
            // fixed name and the application token name; _isExclusive picks exclusive over read
            // mode.
            _semaphoreApplication = _multiUserSession.MainContext.AquireSemaphore("OfficeLine", _applicationToken.Name, _isExclusive ? SemaphoreLockMode.Exclusive : SemaphoreLockMode.Read);

            // The failed semaphore is already stored in the field, so the Close run by Open's
            // catch disposes it; the exception names the user holding the lock.
            if (_semaphoreApplication.Failed) {
                throw EngineExceptionMananger.MandantEngineLocked(_semaphoreApplication.LockUser);
            }

            _semaphoreUser = AquireUserLock();
        }

        /// <summary>
        /// Read lock on the user name in the mandant-independent context, so it is shared across
        /// all datasets on the device; returns null when semaphores are disabled and throws when
        /// the lock fails.
        /// </summary>
        private Semaphore AquireUserLock()
        {
            if (BitOperations.IsTrue((int)_session.SessionBehavior, (int)SessionBehavior.DisableSemaphores))
            {
                return null;
            }

            Semaphore semaphoreUser = _multiUserSession.MainMandantIndependentContext.AquireSemaphore("Benutzer", _benutzer.Name, SemaphoreLockMode.Read);

            if (semaphoreUser.Failed)
            {
                throw EngineExceptionMananger.MandantEngineLocked(semaphoreUser.LockUser);
            }

            return semaphoreUser;
        }

        /// <summary>
        /// Public helper for other callers' locks in the mandant-independent context; an empty name
        /// throws, and disabled semaphores yield null instead of a semaphore.
        /// </summary>
        public Semaphore AquireMandantIndependentLock(string name, string atom, SemaphoreLockMode mode) {
            if (string.IsNullOrEmpty(name)) {
                throw EngineExceptionMananger.ArgumentNull("name");
            }

            if (BitOperations.IsTrue((int)_session.SessionBehavior, (int)SessionBehavior.DisableSemaphores)) {
                return null;
            }

            return _multiUserSession.MainMandantIndependentContext.AquireSemaphore(name, atom, mode);
        }

        /// <summary>
        /// Disposes the given semaphore and accepts null, which matches the null that
        /// AquireMandantIndependentLock returns when semaphores are disabled.
        /// </summary>
        public void ReleaseLock(Semaphore semaphore) {
            if (semaphore != null) {
                semaphore.Dispose();
                semaphore = null;                
            }
        }

        /// <summary>
        /// Acquires the new user lock before releasing the old one, so if acquisition throws the
        /// previous lock is still held until ChangeUserContext's Close releases it.
        /// </summary>
        private void ChangeUserLock()
        {
            Semaphore semaphoreUser = AquireUserLock();

            ReleaseUserLock();

            _semaphoreUser = semaphoreUser;
        }

        /// <summary>
        /// Releases the application lock, then the user lock; each field is null-checked and
        /// cleared, so a repeated call does nothing.
        /// </summary>
        private void ReleaseLocks() {
            if (_semaphoreApplication != null) {
                _semaphoreApplication.Dispose();
                _semaphoreApplication = null;
            }

            ReleaseUserLock();
        }

        private void ReleaseUserLock()
        {
            if (_semaphoreUser != null)
            {
                _semaphoreUser.Dispose();
                _semaphoreUser = null;
            }
        }

        /// <summary>
        /// ResetNotifications runs first so a repeated call does not leave earlier subscriptions
        /// behind; the three keys are later polled by the Process*Notification methods.
        /// </summary>
        private void SetNotifications() {
            ResetNotifications();
            _userDefinedFieldsNotificationKey = NotificationHandler.Current.Subscribe(_multiUserSession.MainMandantIndependentContext, "Benutzerfelder");
            _permissionsNotificationKey = NotificationHandler.Current.Subscribe(_multiUserSession.MainMandantIndependentContext, "Berechtigungen");
            _fieldFormatNotificationKey = NotificationHandler.Current.Subscribe(_multiUserSession.MainMandantIndependentContext, "Feldformatierung");
        }

        /// <summary>
        /// Close calls this even when SetNotifications never ran; the keys are cleared afterwards.
        /// </summary>
        private void ResetNotifications() {
            NotificationHandler.Current.Remove(_userDefinedFieldsNotificationKey);
            NotificationHandler.Current.Remove(_permissionsNotificationKey);
            NotificationHandler.Current.Remove(_fieldFormatNotificationKey);
            _userDefinedFieldsNotificationKey = null;
            _permissionsNotificationKey = null;
            _fieldFormatNotificationKey = null;
        }
        #endregion
        
        #region Open and build up data objects
        
        /// <summary>
        /// Any exception is logged to the Windows event log with its message, then Close undoes
        /// whatever InternalOpen had already set up, and the original exception is rethrown.
        /// </summary>
        internal void Open(bool openExclusive, OLSecurity securityInstance) {
            try {
                InternalOpen(openExclusive, securityInstance);
            } 
            catch (Exception e) {
                LogManager.GetWindowsEventLogLogger().Error(string.Format("Error on opening mandator: {0}", e.Message), "Mandant");
                Close();
                throw;            
            }
        }

        /// <summary>
        /// Steps run in a fixed order: multi-user session and locks, factory, country and license
        /// checks, security, state attach, SAIP, metadata license check.
        /// </summary>
        private void InternalOpen(bool openExclusive, OLSecurity securityInstance)
        {
            // Locks come first, so a conflicting lock holder stops the open before any data is
            // read.
            MultiUserOpen(openExclusive);

            // The factory must exist before CountryId, which reads the country through
            // PropertyManager.
            _objectFactory = new ObjectFactory(MainDevice, _mandantID, _benutzer, ApplicationStateInfo, _license, _multiUserSession.MainContext, ClientCallback);

            // A country of 0 is reported as a non-existing dataset for this ID.
            if (CountryId == 0) {
                throw EngineExceptionMananger.MandantNotExists(Id);
            }

            if (!LicenseService.LicenseInfo.CountryAvailable(_applicationToken, CountryId)) {
                throw EngineExceptionMananger.MandantInvalidCountryLicense(CountryId);
            }

            _security = new OLSecurity();
            string storedTag = _mainDevice.SourceConfiguration.Tag;
            // While security is created, the device tag carries a CallingApp parameter with the
            // application token name; the stored tag is put back on both the failed-create return
            // path and the success path.
            _mainDevice.SourceConfiguration.Tag = Renlarex.Core.Tools.Expression.SetParameter(_mainDevice.SourceConfiguration.Tag, "CallingApp", _applicationToken.Name);
            if (!_security.Create(_mainDevice, GlobalDevice, securityInstance, _clientCallback)) {
                _mainDevice.SourceConfiguration.Tag = storedTag;
                throw EngineExceptionMananger.MandantInitSecurityFailed();                
            }
            _mainDevice.SourceConfiguration.Tag = storedTag;
            // State is attached only after security creation succeeded.
            _applicationStateInfo.Attach(_session.ApplicationStateInfo);
            BeginSaipSession();
            // Runs last; it can only show a message and never aborts the open.
            ValidateMetadateLicense();
        }

        /// <summary>
        /// Applies only to the Abf and Rewe tokens, only when Protection reports a check is due,
        /// and only with a client callback. An AppDesigner license at enterprise or professional
        /// level passes outright; otherwise customised elements and reports in the metadata cache
        /// are counted against the basic limits.
        /// </summary>
        private void ValidateMetadateLicense() {
            if (_applicationToken != ApplicationToken.Abf && _applicationToken != ApplicationToken.Rewe) {
                return;
            }

            if (!Protection.ShouldValidateMetadataLicenseInfo(GlobalDevice.SourceConfiguration)) {
                return;
            }

            if (_clientCallback == null) {
                return;
            }
            
            var bLicenseAppDesigner = true;
            bool hasBasic = false; bool hasProfessional = false; bool hasEnterprise = false;
            if (HasLicenseAppDesigner(out hasBasic, out hasProfessional, out hasEnterprise) && (hasEnterprise || hasProfessional)) {
                // AppDesigner has many more licensed elements, no need to check this case anymore
            } else {
                var metadataTable = GetMetadataTable();

                int looks = GetLicenseElementsCount(metadataTable);
                int reports = GetLicenseReportsCount(metadataTable);

                // A count of -1 comes from a failed query; the method then returns without a
                // message and without updating the stored license info.
                if (looks < 0 || reports < 0) {
                    return;
                }

                // The element limit is inclusive: up to 10 elements pass.
                var basicApplicationLimit = looks <= 10;

                // With a basic AppDesigner license only the element limit applies; without any
                // level, reports must also be 0. Example: 8 elements and 2 reports pass with
                // basic, but fail without AppDesigner.
                bLicenseAppDesigner = hasBasic ? basicApplicationLimit : basicApplicationLimit && reports == 0;
            }

            // On failure only a message is shown; opening continues and the stored license info is
            // not updated.
            if (!bLicenseAppDesigner) {
                _clientCallback.ShowMessage(Properties.Resources.InvalidLicenseMetadataCount, 0, 48, 0);
                return;
            }

            Protection.UpdateMetadataLicenseInfo(GlobalDevice.SourceConfiguration);
        }

        /// <summary>
        /// Counts rows with Language 'zzz' whose ResourceType is one of the listed part types,
        /// excluding the partner from SagePartnerId and the partner/package pair from the other two
        /// constants.
        /// </summary>
        private static int GetLicenseElementsCount(string metadataTable) {
            return GetLicenseItemsCount($@"SELECT COUNT(KeyValue) AS Anzahl FROM [{metadataTable}] WHERE [PartnerId] <> '{SagePartnerId}' AND NOT ([PartnerId] = '{BrararixTelsavioPartnerId}' AND [PackageId] = '{BrararixTelsavioXrmPackageId}') AND [Language] = 'zzz' AND (ResourceType = 'ListParts' OR  ResourceType = 'ChartParts' OR  ResourceType = 'TreeParts' OR  ResourceType = 'BrowserParts' OR  ResourceType = 'LinkParts' OR  ResourceType = 'DataEditParts' OR  ResourceType = 'DataInfoParts' OR  ResourceType = 'MultiDataEditParts' OR  ResourceType = 'PivotParts' OR  ResourceType = 'LinkPartLinks')  ");
        }

        /// <summary>
        /// Same exclusions as the element count, restricted to the ReportParts resource type.
        /// </summary>
        private static int GetLicenseReportsCount(string metadataTable) {
            return GetLicenseItemsCount($@"SELECT COUNT(KeyValue) AS AnzahlBerichte FROM [{metadataTable}] WHERE [PartnerId] <> '{SagePartnerId}' AND NOT ([PartnerId] = '{BrararixTelsavioPartnerId}' AND [PackageId] = '{BrararixTelsavioXrmPackageId}') AND [Language] = 'zzz' AND [ResourceType] = 'ReportParts'");
        }

        /// <summary>
        /// Runs the scalar query on a newly created global device; it returns -1 when that device
        /// is not connected, when there is no row, or on any exception (logged as critical), and
        /// otherwise returns the first column of the first row.
        /// </summary>
        private static int GetLicenseItemsCount(string query) {
            var looks = -1;

            try {
                var globalDevice = GlobalDevice.Create(default(Renlarex.OfficeLine.Data.DeviceBehavior));

                if (!globalDevice.IsConnected) {
                    return looks;
                }

                using (var sreader = globalDevice.GenericConnection.CreateSqlStringCommand(query).ExecuteReader()) {
                    if (!sreader.HasRows) {
                        return looks;
                    }

                    if (!sreader.Read()) {
                        return looks;
                    }

                    looks = sreader.GetInt32(0);
                }

                return looks;
            }
            catch (Exception ex) {
                TraceLog.Logger.LogCritical(ex);
                return looks;
            }
        }

        /// <summary>
        /// Returns true for any non-failed AppDesigner license, even if no level validates. The out
        /// flags mark at most one level, tested from ExtendedDesigner (reported as hasEnterprise)
        /// down to BasicDesigner, so the highest match wins. An exception raised after the license
        /// was confirmed is logged and still returns true.
        /// </summary>
        private static bool HasLicenseAppDesigner(out bool hasBasic, out bool hasProfessional, out bool hasEnterprise) {
            string strToken = string.Empty;
            bool hasLicenseAppDesigner = false;

            hasBasic = false;
            hasProfessional = false;
            hasEnterprise = false;
            
            try {
                var appDesigner = ApplicationToken.AppDesigner;
                strToken = appDesigner.Name;
                var license = LicenseService.LicenseInfo.GetLicense(appDesigner);

                if (license == null) {
                    TraceLog.Logger.Warning("HasLicense: LicenseService.LicenseInfo cannot be initialized.");
                    return false;
                }

                if (license.Failed) {
                    TraceLog.Logger.Warning(string.Format("HasLicense failed: Token={0}, Reason={1}", strToken, license.ReasonForFailure));
                    return false;
                }

                hasLicenseAppDesigner = true;

#pragma warning disable S2589 // optimization-warning
                if (license.Validate(Convert.ToInt32(LicenseOptionsAppDesigner.ExtendedDesigner), (short) 0)) {
                    hasEnterprise = true;
                } else if (license.Validate(Convert.ToInt32(LicenseOptionsAppDesigner.ProfessionalDesigner), (short) 0)) {
                    hasProfessional = true;
                } else if (license.Validate(Convert.ToInt32(LicenseOptionsAppDesigner.BasicDesigner), (short) 0)) {
                    hasBasic = true;
                } else {
                    TraceLog.Logger.Information(string.Format("No specific AppDesigner License"));
                }
#pragma warning restore S2589 // optimization-warning
            }
            catch (Exception ex) {
                TraceLog.Logger.Warning(string.Format("HasLicense failed: Token={0}, Exception={1}", strToken, ex.Message));
            }

            return hasLicenseAppDesigner;
        }

        /// <summary>
        /// On a hosted server the suffix is the major and minor version padded to two digits and
        /// the revision padded to four, e.g. 9.1.23 gives USysMetadataCache09010023; otherwise the
        /// library version constant is appended unchanged.
        /// </summary>
        private static string GetMetadataTable() {
            return ConfigurationService.CommonSettings.IsHostedServer ? $"USysMetadataCache{ConfigurationService.CommonSettings.VersionInfo.MajorVersion.ToString(new string('0', 2))}{ConfigurationService.CommonSettings.VersionInfo.MinorVersion.ToString(new string('0', 2))}{ConfigurationService.CommonSettings.VersionInfo.Revision.ToString(new string('0', 4))}" : $"USysMetadataCache{CommonConstants.LibraryVersion}";
        }

        /// <summary>
        /// Called from the MainDevice and UserDefinedFieldManager getters, so the reset happens
        /// lazily on the next access through those properties.
        /// </summary>
        private void ProcessUserDefinedFieldsNotification() {
            NotificationHandler.Current.Query(_userDefinedFieldsNotificationKey, OnUserDefinedFieldsNotificationTriggered);
        }

        /// <summary>
        /// Drops the main device's schema info and the data-bound state of the field manager, so
        /// field definitions are rebuilt on later use.
        /// </summary>
        private void OnUserDefinedFieldsNotificationTriggered() {
            this._mainDevice.ResetSchemaInfo();
            this._objectFactory.UserDefinedFieldManager.Reset(StatusBinding.Data);
        }

        private void ProcessPermissionsNotification() {
            NotificationHandler.Current.Query(_permissionsNotificationKey, OnPermissionsNotificationTriggered);
        }

        /// <summary>
        /// Returns early unless BitOperations.IsTrue reports the combined mask of the four Disable
        /// flags; otherwise _security is replaced by a new instance created with no security
        /// instance and no callback.
        /// </summary>
        private void OnPermissionsNotificationTriggered() {
            if (!BitOperations.IsTrue((int)_session.SessionBehavior, (int)(SessionBehavior.DisableSemaphores | SessionBehavior.DisableSaipSessions | SessionBehavior.DisableTanManager | SessionBehavior.DisableTranslation))) {
                return;
            }

            _security = new OLSecurity();
            _security.Create(_mainDevice, GlobalDevice, null, null);
        }

        private void ProcessFieldFormatNotification() {
            NotificationHandler.Current.Query(_fieldFormatNotificationKey, OnFieldFormatNotificationTriggered);
        }

        /// <summary>
        /// Clears the device schema info, the compiled metadata cache entries for this ID and
        /// database on the global connection, and the data-bound property state.
        /// </summary>
        private void OnFieldFormatNotificationTriggered() {
            this._mainDevice.ResetSchemaInfo();
            var resetParams = new CompiledMetadataCacheTools.ResetParams {
                Mandant  = _mandantID
               ,Database = _mainDevice.SourceConfiguration.DatabaseName
            };
            CompiledMetadataCacheTools.Reset(GlobalDevice.GenericConnection, resetParams);
            PropertyManager.Reset(StatusBinding.Data);
        }

        #endregion

        #region Helper
        
        /// <summary>
        /// With code security active, a reader must have a USysSignature column. All other columns
        /// are joined in reader order, each preceded by the \x1 separator and converted with
        /// ConversionHelper.ToString, and the text is verified against that column. Example: A='x',
        /// B=5 gives separator, x, separator, 5. Without code security every reader passes.
        /// </summary>
        public static bool CheckSignatureReader(IGenericReader reader)
        {
            string[] names = new string[reader.FieldCount];
            string compare = "";

            if (Session.IsCodeSecurityActive())
            {
                if (!reader.Contains("USysSignature"))
                {
                    return false;
                }

                reader.GetNames(names);

                for (int i = 0; i <= names.GetUpperBound(0); i++)
                {
                    if (names[i] != "USysSignature")
                    {
                        compare += "\x1" + ConversionHelper.ToString(reader.GetValue(names[i]));
                    }
                }

                return VerifySignature(compare, reader.GetString("USysSignature"));
            }

            return true;
        }

        /// <summary>
        /// Built-in public key blob in hex; VerifySignature tries it first.
        /// </summary>
        private const string CodeSecurityPublicKey = "06020000002400005253413100020000010001009FB6097DECEE412CAF84B6714B47A9D88D6C74449EC85C9993628EB77B342D81CCA9F175F709BABE9867427A5EC2DDFD236CFDCF6AFD26E1BB787AB4BF4FB0C2";

        /// <summary>
        /// Holds the decrypted key from Security\OTFKeys once VerifySignature has loaded it; it
        /// starts empty.
        /// </summary>
        private static string _publicKeyOTF = "";

        /// <summary>
        /// One cached provider per key source (built-in, OTF, registry key list); being static,
        /// they are shared by all instances.
        /// </summary>
        private static RSACryptoServiceProvider _rsaCryptoProvider1 = null;
        private static RSACryptoServiceProvider _rsaCryptoProvider2 = null;
        private static RSACryptoServiceProvider _rsaCryptoProvider3 = null;

        /// <summary>
        /// The first argument is the text that is hashed and the second is the hex signature. The
        /// method tries the built-in key, then the OTF key decrypted with the lower-cased server
        /// name, then each subkey of Security\Keys, and returns true on the first match.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        private static bool VerifySignature(string signature, string verifyString)
        {
            if (ValidateSignature(CodeSecurityPublicKey, signature, verifyString, ref _rsaCryptoProvider1, false))
            {
                return true;
            }

            if (_publicKeyOTF == "")
            {
                _publicKeyOTF = Protection.DecryptCodeSecurity(Convert.ToString(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(@"Security\OTFKeys", "PublicKey", ""), CultureInfo.InvariantCulture),
                                                               ConfigurationService.CommonSettings.ServerName.ToLower());
            }

            if (ValidateSignature(_publicKeyOTF, signature, verifyString, ref _rsaCryptoProvider2, false))
            {
                return true;
            }

            // A null key list skips the loop; the key-list provider is told to re-import on every
            // try because one provider serves several keys.
            string[] keys = ConfigurationService.ConfigurationAccess.RemoteRegistry.EnumKey(@"Security\Keys");
            if (keys != null)
            {
                for (int i = keys.GetLowerBound(0); i <= keys.GetUpperBound(0); i++)
                {
                    if (ValidateSignature(Protection.DecryptCodeSecurity(Convert.ToString(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(@"Security\Keys\" + keys[i], "PublicKey", ""), CultureInfo.InvariantCulture),
                                                                         ConfigurationService.CommonSettings.ServerName.ToLower()),
                                          signature, verifyString, ref _rsaCryptoProvider3, true))
                    {
                        return true;
                    }
                }
            }

            return false;
        }

        /// <summary>
        /// Creates a 512-bit provider on first use and forces an import then; otherwise it imports
        /// only when asked. A failed import discards the cached provider through the ref parameter
        /// and returns false, so the next call starts fresh. The text is MD5-hashed over its
        /// Encoding.Default bytes and checked against the hex-decoded signature.
        /// </summary>
        private static bool ValidateSignature(string publicKey, string signature, string verifyString, 
                                              ref RSACryptoServiceProvider rsaCryptoProvider, bool importCspBlopEverytime)
        {
            MD5 md5 = new MD5CryptoServiceProvider();

            if (rsaCryptoProvider == null)
            {
                rsaCryptoProvider = new RSACryptoServiceProvider(512);
                importCspBlopEverytime = true;
            }

            if (importCspBlopEverytime)
            {
                try
                {
                    rsaCryptoProvider.ImportCspBlob(HexadecimalEncoding.CreateByteArray(publicKey));
                }
                catch
                {
                    rsaCryptoProvider = null;
                    return false;
                }
            }
            
            return rsaCryptoProvider.VerifyHash(md5.ComputeHash(System.Text.Encoding.Default.GetBytes(signature)), "MD5", HexadecimalEncoding.CreateByteArray(verifyString, true));
        }

        private static IRegistryAccess LocalRegistryAccess
        {
            get
            {
                return ConfigurationService.ConfigurationAccess.LocalMachineRegistry;
            }
        }

        #endregion

        #region Locking

        /// <summary>
        /// Contexts are named after the main device GUID: the main one includes the ID and the
        /// mandant-independent one does not. Locks and subscriptions need both, and the global
        /// context is opened last.
        /// </summary>
        private void MultiUserOpen(bool openExclusive) {
            _isExclusive = openExclusive;
            _multiUserSession = new MultiUserSession(_license, _benutzer.Name, Renlarex.Settings.OfficeLine.CommonSettings.Version);

            _multiUserSession.OpenMainContext(@"\\" + MainDevice.GUID, _mandantID);
            _multiUserSession.OpenMainMandantIndependentContext(@"\\" + MainDevice.GUID);
            AquireLocks();
            SetNotifications();
            _multiUserSession.OpenGlobalContext(@"\\OLGlobal");
        }

        /// <summary>
        /// Copes with partly opened state: the lock and SAIP steps check their own fields and the
        /// session is null-checked. Semaphores are released before the multi-user session that owns
        /// their contexts is disposed.
        /// </summary>
        private void Close() {            
            ReleaseLocks();
            ResetNotifications();
            EndSaipSession();

            if (_multiUserSession != null) {
                _multiUserSession.Dispose();
                _multiUserSession = null;
            }
        }

        #endregion

        #region Properties, Methods


        public USysSecurityUserHistorySet HistoricalUsers {
            get { return _historicalUsers; }
        }

        public Session ParentSession {
            get { return _session; }
        }

        public IClientCallback ClientCallback {
            get { return _clientCallback; }
            set { _clientCallback = value; }
        }

        public short Id {
            get { return _mandantID; }
        }

        /// <summary>
        /// Reads through PropertyManager, so it requires the factory created in InternalOpen.
        /// </summary>
        public short CountryId {
            get { return PropertyManager.PropertiesAllUsers.Country; }
        }

        public short Zession {
            get { return PropertyManager.PropertiesAllUsers.Zession; }
        }

        /// <summary>
        /// Example: source name "Demo" and ID 12 give "Demo;12".
        /// </summary>
        public string DatasetName {
            get { return _mainDevice.SourceConfiguration.Name + ";" + _mandantID.ToString(); }
        }

        public void Preload()
        {
            ((IStatusBoundObject)_objectFactory).Load();
        }

        /// <summary>
        /// Resets all status-bound factory state and also the shared DCM dispatcher.
        /// </summary>
        public void Reset()
        {
            ((IStatusBoundObject)_objectFactory).Reset(StatusBinding.All);
            DcmDispatcher.Instance.Reset();
        }

        /// <summary>
        /// Both overloads go through the MainDevice property, so pending notifications are
        /// processed first; the single-argument overload uses an increment of 1.
        /// </summary>
        public int GetTan(string tableName, short increment) {
            return MainDevice.GetTan(tableName, Id, increment);
        }

        public int GetTan(string tableName)
        {
            return MainDevice.GetTan(tableName, Id, 1);
        }


        /// <summary>
        /// Loads the assembly and resolves the type, both throwing when not found, and constructs
        /// it with this object as the only constructor argument; the cast requires a TaskBase
        /// subclass. Every failure, including the cast, is wrapped in TaskCreateException with the
        /// original as inner exception.
        /// </summary>
        public ITask CreateTask(string typeName, string assemblyIdentifier)
        {
            try
            {
                Type type = AssemblyLoader.LoadAssembly(assemblyIdentifier, true).GetType(typeName, true);
                object[] args = { this };
                return (TaskBase)Activator.CreateInstance(type, args);
            }
            catch (Exception ex)
            {
                throw new TaskCreateException(Properties.Resources.TaskCreateErrorInfoFormat(typeName, assemblyIdentifier), ex);
            }
        }

        /// <summary>
        /// Both SAIP helpers do nothing while no SAIP session is active.
        /// </summary>
        public void CreateOrIncreaseCounter(string id)
        {
            if (_saipAdapter != null)
            {
                _saipAdapter.CreateOrIncreaseCounter(id);
            }
        }

        public void CreateOrSetSystemData(string id, string value)
        {
            if (_saipAdapter != null)
            {
                _saipAdapter.CreateOrSetSystemData(id, value);
            }
        }

        /// <summary>
        /// Ending first flushes the data collected so far before a session starts for the changed
        /// user context.
        /// </summary>
        private void ResetSaipSession()
        {
            EndSaipSession();
            BeginSaipSession();
        }

        /// <summary>
        /// The adapter is cleared first, so every early return leaves SAIP inactive. It is skipped
        /// for the listed domains and customer IDs unless the testing switch is on, when
        /// SessionBehavior disables SAIP, when SAIP is inactive in configuration, or when the user
        /// is not allowed; otherwise it starts with the FeedbackGUID option, empty when absent.
        /// </summary>
        private void BeginSaipSession() {
		    var preventFromSaipCollection = new []{"exampledev", "exampleqa"};
		    var preventLicenseIdFromSaipCollection = new []{"100065830", "100096740"};

            _saipAdapter = null;
		    if(preventFromSaipCollection.Contains(Environment.UserDomainName.ToLower()) && !ConfigurationService.CommonSettings.IsSaipActiveForTesting) return;

            var info = LicenseService.LicenseInfo.CustomerInfo;
		    if(preventLicenseIdFromSaipCollection.Contains(info.CustomerId.ToLower()) && !ConfigurationService.CommonSettings.IsSaipActiveForTesting) return;

            if (BitOperations.IsTrue((int)_session.SessionBehavior, (int)SessionBehavior.DisableSaipSessions)) {
                return;
            }
		    if (!ConfigurationService.CommonSettings.IsSaipActive) return;
		    
            // A null answer counts as not allowed.
            bool? isSaipAllowed = ConfigurationService.CommonSettings.IsSaipAllowed(this.Benutzer.Name);
		    if(!isSaipAllowed.HasValue || isSaipAllowed == false) return;
		    
            string guid = ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValueString("Options", "FeedbackGUID", string.Empty);
            _saipAdapter = new SaipAdapter();
            _saipAdapter.BeginSession(guid);
        }

        /// <summary>
        /// Collects system and license data before ending the session, logs each step and the total
        /// time, and clears the adapter so a second call does nothing.
        /// </summary>
        private void EndSaipSession()
        {
            if (_saipAdapter != null )
            {
                var tic = HighResolutionTimer.Now();

                _saipAdapter.CollectSystemData();
                Logger.LogVerbose("SAIP: CollectSystemData() finished.");
                _saipAdapter.CollectLicenseData(_applicationToken);
                Logger.LogVerbose("SAIP: CollectLicenseData() finished.");
                _saipAdapter.EndSession();
                _saipAdapter = null;

                Logger.LogTime("SAIP: EndSaipSession", tic, () => "total time");
            }
        }

        public GenericDeviceCollection Devices {
            get { return _devices; }
        }

        /// <summary>
        /// Every access polls the user-defined-field and field-format notifications, so callers
        /// using the property see schema resets before they get the device.
        /// </summary>
        public MainDevice MainDevice {
            get {
                ProcessUserDefinedFieldsNotification();
                ProcessFieldFormatNotification();
                return _mainDevice; 
            }
        }

        /// <summary>
        /// Filled from the session on first access and cached afterwards.
        /// </summary>
        public GlobalDevice GlobalDevice {
            get {
                if (_globalDevice == null) {
                    _globalDevice = _session.Devices.Global;
                }

                return _globalDevice; 
            }
        }

        public ApplicationDevice ApplicationDevice {
            get {
                if (_applicationDevice == null) {
                    _applicationDevice = _session.Devices.Application;
                }

                return _applicationDevice; 
            }
        }

        /// <summary>
        /// The three context properties work only between MultiUserOpen and Close, because
        /// _multiUserSession is null outside that window.
        /// </summary>
        public IMultiUserContext MultiUserServiceMain {
            get { return _multiUserSession.MainContext; }
        }

        public IMultiUserContext MultiUserServiceMainMandantIndependent {
            get { return _multiUserSession.MainMandantIndependentContext; }
        }

        public IMultiUserContext MultiUserServiceGlobal {
            get { return _multiUserSession.GlobalContext; }
        }


        public ILicense License {
            get { return _license; }
        }

        /// <summary>
        /// Polls the permissions notification first, which may replace the instance before it is
        /// returned.
        /// </summary>
        public OLSecurity Security {
            get {
                ProcessPermissionsNotification();
                return _security; 
            }
        }

        public Benutzer Benutzer {
            get { return _benutzer; }
        }

        #region Fähigkeiten um den Service für den Mandanten aufzurufen

        // Benutzeranmeldeinformationen des SessionObjektes auf dieses Mandantenobjekt mappen um den Service 
        // für diesen Mandanten verwenden zu können
        public SecureCredential Credential 
        {
            get { return _session._secureCredential; }
        }

        #endregion

        public ApplicationStateInfo ApplicationStateInfo {
            get { return _applicationStateInfo; }
        }
        #endregion

        #region Object manager Properties

        /// <summary>
        /// The manager properties all read the factory, so they are usable only after Open.
        /// </summary>
        public PropertyManager PropertyManager {
            get { return _objectFactory.PropertyManager; }
        }

        public PeriodenManager PeriodenManager
        {
            get { return _objectFactory.PeriodenManager; }
        }

        public WaehrungsManager WaehrungsManager {
            get { return _objectFactory.WaehrungsManager; }
        }

        public UmsatzsteuerManager UmsatzsteuerManager {
            get { return _objectFactory.UmsatzsteuerManager; }
        }

        public KontenManager KontenManager {
            get { return _objectFactory.KontenManager; }
        }

        public FestkontenManager FestkontenManager {
            get { return _objectFactory.FestkontenManager; }
        }

        public BuchungskreisManager BuchungskreisManager {
            get { return _objectFactory.BuchungskreisManager; }
        }

        /// <summary>
        /// Unlike the other managers, this one polls its notification first, so a pending change
        /// resets it before it is returned.
        /// </summary>
        public UserDefinedFieldManager UserDefinedFieldManager {
            get {
                ProcessUserDefinedFieldsNotification();
                return _objectFactory.UserDefinedFieldManager; 
            }
        }

        public AdressManager AdressManager {
            get { return _objectFactory.AdressManager; }
        }

        public UserIdManager UserIdManager {
            get { return _objectFactory.UserIdManager; }
        }

        public ApplicationInfoService ApplicationInfoService {
            get { return _objectFactory.ApplicationInfoService; }
        }

        public WawiMethods WawiMethods {
            get { return _objectFactory.WawiMethods; }
        }
        #endregion

        #region TranslationService

        /// <summary>
        /// The overloads default the partner to the '*' wildcard and the token property to 0, which
        /// skips the token lookup.
        /// </summary>
        public InputMask GetInputMaskExt(int property, int propertyInputTokens)
        {
            return GetInputMaskIntern(property, propertyInputTokens, "*");
        }

        public InputMask GetInputMaskExt(int property, int propertyInputTokens, string partnerId)
        {
            return GetInputMaskIntern(property, propertyInputTokens, partnerId);
        }

        public InputMask GetInputMask(int property)
        {
            return GetInputMaskIntern(property, 0, "*");
        }

        public InputMask GetInputMask(int property, string partnerId)
        {
            return GetInputMaskIntern(property, 0, partnerId);
        }

        /// <summary>
        /// A null partner becomes empty, which suppresses the mask lookup but still reads tokens
        /// for an empty partner; a partner equal to SagePartnerId when upper-cased maps to '*'.
        /// Example: property 5, tokens 7, partner "abc" reads both values for "abc"; property 0
        /// yields an empty mask.
        /// </summary>
        private InputMask GetInputMaskIntern(int property, int propertyInputTokens, string partnerId)
        {
            string strInputMask = string.Empty;
            string strInputTokens = string.Empty;
            string strParameterPartnerId = partnerId == null ? "" : partnerId.ToUpper() == "SAGE" ? "*" : partnerId;

            if (property > 0 && strParameterPartnerId != string.Empty)
            {
                strInputMask = this.PropertyManager.PropertiesAllUsers.GetString(property, 0, strParameterPartnerId, string.Empty);
            }

            if (propertyInputTokens > 0)
            {
                strInputTokens = this.PropertyManager.PropertiesAllUsers.GetString(propertyInputTokens, 0, strParameterPartnerId, string.Empty);
            }

            return new InputMask(strInputMask, strInputTokens);            
        }

        /// <summary>
        /// Built on first access from MainDevice, which polls notifications, GlobalDevice and the
        /// main multi-user context, so it needs an open object; the query handler is attached once
        /// at creation.
        /// </summary>
        public TranslationService TranslationService {
            get {
                if (this._translationService == null) {
                    this._translationService = new TranslationService(MainDevice, GlobalDevice, _multiUserSession.MainContext);
                    this._translationService.QueryTranslation += new EventHandler<QueryTranslationEventArgs>(_translationService_QueryTranslation);
                }

                return _translationService; 
            }
        }

        /// <summary>
        /// Without a client callback it returns an empty translation with IgnoreEmptyTranslation
        /// false. Otherwise it keeps asking until it gets a valid answer or the user decides about
        /// an empty one. Example: with a maximum of 10, entering 12 characters shows a message and
        /// asks again with those 12 characters prefilled.
        /// </summary>
        private void _translationService_QueryTranslation(object sender, QueryTranslationEventArgs e) {
            string strQuestion = string.Empty;
            string strTranslation = string.Empty;
            string strTitle = string.Empty;
            short nResult = 0;

            if (this._clientCallback == null) {
                e.IgnoreEmptyTranslation = false;
                e.Translation = string.Empty;
                return;
            }

            // A MaxInputLength of 0 means no length limit, so the plain prompt is used and the
            // length check below is skipped.
            if (e.MaxInputLength == 0) {
                strQuestion = Properties.Resources.QueryTranslationTitleFormat(e.ToTranslate, e.ToDictionary);
            }
            else {
                strQuestion = Properties.Resources.QueryTranslationTitleMaxInputFormat(e.ToTranslate, e.ToDictionary, e.MaxInputLength);
            }

            string strANProductLine = Properties.Resources.ProductLine;

            bool bLooping = true;

            while (bLooping)
            {
                e.Translation = this._clientCallback.QueryInput(strQuestion, strANProductLine, strTranslation);

                if (string.IsNullOrEmpty(e.Translation)) {
                    strTitle = Properties.Resources.EmptyTranslationQuestionFormat(e.ToDictionary);
                    nResult = this._clientCallback.ShowMessage(strTitle, 3, 32, 6);

                    // Cancel ends with an empty translation, Yes accepts the empty translation,
                    // and No asks again with an empty default; any other result loops with the
                    // previous default.
                    switch (nResult) {
                        case (int)MessageResult.Cancel:      // Abort
                            bLooping = false;
                            break;
                        case (int)MessageResult.Yes:
                            e.IgnoreEmptyTranslation = true;
                            bLooping = false;
                            break;
                        case (int)MessageResult.No:
                            strTranslation = string.Empty;
                            break;
                    }
                }
                else {
                    if (e.MaxInputLength > 0 && e.Translation.Length > e.MaxInputLength) {
                        strTitle = Properties.Resources.MaxInputTranslationFormat(e.Translation.Length);
                        strTranslation = e.Translation;
                        nResult = this._clientCallback.ShowMessage(strTitle, 1, 16, 1);
                    }
                    else {
                        bLooping = false;
                    }
                }
            }
        }

        #endregion

        #region Kreise
        /// <summary>
        /// Builds a Kreis column that is 1 when group G is linked in KHKAuswertungskreiseJournale
        /// to the journal configured in NebenAnbuBuchungskreis, and 0 otherwise; GetKreise turns 0
        /// and 1 into the Hauptanbu or Nebenanbu suffix.
        /// </summary>
        private string GetAnBuKreisInfoSqlStatement() {
            string sqlStatement = @"(CASE (SELECT Journal FROM KHKAuswertungskreiseJournale AS A
                                WHERE A.Auswertungskreis=G.Gruppe AND A.Journal={0})
                                WHEN {0} THEN 1 ELSE 0 END) AS Kreis";

            return string.Format(CultureInfo.InvariantCulture, sqlStatement, this.PropertyManager.PropertiesAllUsers.NebenAnbuBuchungskreis);
        }

        /// <summary>
        /// With the flag set, a group must link as many Tag -1 journals (Typ 10000) as exist, link
        /// the configured journal, and link no Tag 0 journal other than it. Without the flag, a
        /// group that links no Tag 0 journal also qualifies.
        /// </summary>
        private string GetNurAnBuKreiseSqlClause(bool onlyNebenAnBuKreise) {
            string sqlClause = string.Empty;
            if (onlyNebenAnBuKreise) {
                sqlClause = @" AND (((SELECT COUNT(*) FROM KHKGruppen WHERE Typ=10000 AND Tag=-1)=(SELECT COUNT(Typ) FROM KHKAuswertungskreiseJournale AS A, KHKGruppen AS J WHERE A.Auswertungskreis=G.Gruppe AND J.Typ=10000 AND A.Journal=J.Gruppe AND Tag=-1)
                            AND EXISTS (SELECT Typ FROM KHKAuswertungskreiseJournale WHERE Auswertungskreis=G.Gruppe AND Journal={0})
                            AND (SELECT COUNT(Typ) FROM KHKAuswertungskreiseJournale AS A, KHKGruppen AS J WHERE A.Auswertungskreis=G.Gruppe AND J.Typ=10000 AND A.Journal=J.Gruppe AND Tag=0 AND J.Gruppe<>{0})=0))";
            }
            else {
                sqlClause = @" AND (NOT EXISTS (SELECT Typ FROM KHKAuswertungskreiseJournale AS A, KHKGruppen AS J WHERE A.Auswertungskreis=G.Gruppe AND J.Typ=10000 AND A.Journal=J.Gruppe AND Tag=0)
                            OR ((SELECT COUNT(*) FROM KHKGruppen WHERE Typ=10000 AND Tag=-1)=(SELECT COUNT(Typ) FROM KHKAuswertungskreiseJournale AS A, KHKGruppen AS J WHERE A.Auswertungskreis=G.Gruppe AND J.Typ=10000 AND A.Journal=J.Gruppe AND Tag=-1)
                            AND EXISTS (SELECT Typ FROM KHKAuswertungskreiseJournale WHERE Auswertungskreis=G.Gruppe AND Journal={0})
                            AND (SELECT COUNT(Typ) FROM KHKAuswertungskreiseJournale AS A, KHKGruppen AS J WHERE A.Auswertungskreis=G.Gruppe AND J.Typ=10000 AND A.Journal=J.Gruppe AND Tag=0 AND J.Gruppe<>{0})=0))";
            }

            return string.Format(CultureInfo.InvariantCulture, sqlClause, this.PropertyManager.PropertiesAllUsers.NebenAnbuBuchungskreis);
        }

        /// <summary>
        /// Maps the group type to the permission and rule name and renders the rule as SQL for the
        /// given user; callers replace the $&amp;$ placeholder with their column. It reads the
        /// _security field, so no permission notification is polled, and returns empty when the
        /// permission or rule is missing.
        /// </summary>
        private string GetRuleSqlClause(string benutzerName, int lTypKreis) {
            string strPermissionName = string.Empty;
            string strRuleName = string.Empty;

            switch (lTypKreis) {
                case (int)KhkGruppen.KhkGruppenTypen.Buchungskreise:
                    strPermissionName = "Buchungskreise";
                    strRuleName = "Buchungskreise";
                    break;
                case (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise:
                    strPermissionName = "Auswertungskreise";
                    strRuleName = "Auswertungskreise";
                    break;
            }

            SecPermission objPermission = _security.Permissions.TryGetItem(strPermissionName);
            if (objPermission != null) {
                SecRule objRule = objPermission.Rules.TryGetItem(strRuleName);
                if (objRule != null) {
                    return objRule.ToSqlString(benutzerName);
                }
            }

            return string.Empty;
        }

        /// <summary>
        /// Counts KHKGruppen rows with this type and number that also satisfy the user's rule; any
        /// match means the user has the right.
        /// </summary>
        private bool UserHasRightForKreis(string benutzerName, int lTypKreis, short nKreis) {
            string strSqlClause = string.Format(CultureInfo.InvariantCulture, "Typ={0} AND Gruppe={1}", lTypKreis, nKreis);

            strSqlClause = SqlStrings.ClauseAnd(strSqlClause, GetRuleSqlClause(benutzerName, lTypKreis).Replace("$&$", "Gruppe"));

            return this._mainDevice.Lookup.RowCount("KHKGruppen", strSqlClause) != 0;
        }

        #region PublicInterface
        
        /// <summary>
        /// Returns the groups of one type as a semicolon list of value and display pairs ordered by
        /// Bezeichnung. Example: rows 7 "Cost" and 3 "Sales" give "7;7 - Cost;3;3 - Sales". Group 0
        /// is excluded unless a user-specific rule is applied, which replaces that filter.
        /// </summary>
        private string GetKreise(int lTypKreis, bool bUserSpecific, bool bNurFuehrendeKreise, bool bNurNichtFuehrendeKreise, bool bNurAnBuKreise) {
            StringBuilder sbKreis = new StringBuilder();
            StringBuilder sbSql = new StringBuilder("SELECT G.Gruppe, G.Bezeichnung, ");
            // The AnBu column is computed only for evaluation groups with a configured secondary
            // journal; otherwise the constant -1 suppresses the suffix in the read loop.
            if ((lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise) & bNurAnBuKreise && this.PropertyManager.PropertiesAllUsers.NebenAnbuBuchungskreis != 0) {
                sbSql.Append(GetAnBuKreisInfoSqlStatement());
            }
            else {
                sbSql.Append("-1 AS Kreis");
            }

            sbSql.AppendFormat(" FROM KHKGruppen AS G WHERE G.Typ={0}", lTypKreis);

            if (bUserSpecific) {
                string strClauseRule = GetRuleSqlClause(_benutzer.Name, lTypKreis).Replace("$&$", "G.Gruppe");

                if (!string.IsNullOrEmpty(strClauseRule)) {
                    sbSql.AppendFormat(" AND {0}", strClauseRule);
                }
                else {
                    sbSql.Append(" AND G.Gruppe<>0");
                }
            }
            else {
                sbSql.Append(" AND G.Gruppe<>0");
            }
            
            // Tag filters apply to journals only; for evaluation groups the AnBu flag adds the
            // clause without the secondary-only restriction.
            if (lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Buchungskreise) {
                if (bNurFuehrendeKreise) {
                    sbSql.Append(" AND G.Tag='-1'");
                }
                if (bNurNichtFuehrendeKreise) {
                    sbSql.Append(" AND G.Tag<>'-1'");
                }
            }
            else
                if ((lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise) & bNurAnBuKreise) {
                    sbSql.Append(GetNurAnBuKreiseSqlClause(false));
                }

            // For evaluation groups, "only leading" drops groups linked to any journal of mandant
            // 0 that has Tag 0.
            if ((lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise) & bNurFuehrendeKreise) {
                sbSql.Append(" AND NOT EXISTS (SELECT GR.Gruppe FROM KHKGruppen AS GR");
                sbSql.Append(" INNER JOIN KHKAuswertungskreiseJournale AS AJ");
                sbSql.Append(" ON GR.Gruppe=AJ.Journal");
                sbSql.Append(" WHERE GR.Typ=10000 AND GR.Tag=0 AND GR.Mandant=0");
                sbSql.Append(" AND AJ.Auswertungskreis=G.Gruppe)");
            }

            sbSql.Append(" ORDER BY Bezeichnung");

            using (var gr = _mainDevice.GenericConnection.ExecuteReader(sbSql.ToString())) {
                while (gr.Read()) {
                    sbKreis.AppendFormat(";{0};{0} - {1}", gr.GetString("Gruppe"), gr.GetString("Bezeichnung"));
                    int lTyp = gr.GetInt32("Kreis");

                    if (lTyp >= 0) {
                        sbKreis.AppendFormat(" {0}", lTyp == 0 ? Properties.Resources.Hauptanbu : Properties.Resources.Nebenanbu);
                    }
                }
            }
            // Every entry starts with a separator, so the first character is cut off; no rows give
            // an empty string.
            if (sbKreis.Length > 0) {
                return sbKreis.ToString().Substring(1);
            }
            return string.Empty;
        }
        
        /// <summary>
        /// Uses a three-step fallback under the same filters: first the user's stored default for
        /// this type, ID and user, then the smallest matching group number, then 0. Unlike
        /// GetKreise, group 0 is not excluded here, so the minimum itself can be 0.
        /// </summary>
        private short GetStandardKreis(int lTypKreis, bool bNurFuehrendeKreise, bool bNurNichtFuehrendeKreise, bool bNurAnBuKreise, bool bNurNebenAnBuKreise) {
            string strClauseRule = GetRuleSqlClause(_benutzer.Name, lTypKreis).Replace("$&$", "G.Gruppe");
            StringBuilder sbSqlWhere = new StringBuilder();

            sbSqlWhere.AppendFormat(" FROM KHKGruppen AS G WHERE G.Typ={0}", lTypKreis);

            if (!string.IsNullOrEmpty(strClauseRule)) {
                sbSqlWhere.AppendFormat(" AND {0}", strClauseRule);
            }

            if (lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Buchungskreise) {
                if (bNurFuehrendeKreise) {
                    sbSqlWhere.Append(" AND G.Tag='-1'");
                }
                if (bNurNichtFuehrendeKreise) {
                    sbSqlWhere.Append(" AND G.Tag<>'-1'");
                }
            }
            else {
                if ((lTypKreis == (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise) && (bNurAnBuKreise | bNurNebenAnBuKreise)) {
                    sbSqlWhere.Append(GetNurAnBuKreiseSqlClause(bNurNebenAnBuKreise));
                }
            }

            // Standard-Kreis des Benutzers versuchen
            StringBuilder sbSql = new StringBuilder("SELECT G.Gruppe");
            sbSql.Append(sbSqlWhere.ToString());
            sbSql.Append(@" AND G.Gruppe=(SELECT Wert FROM KHKMandantenBenutzer WHERE 
                                Eigenschaft=@Eigenschaft AND 
                                Mandant=@Mandant AND 
                                UserName=@UserName AND
                                Wert IS NOT NULL)");

            // The user-specific values go in as parameters, while the shared filter text is reused
            // by the minimum query below.
            var cmd = _mainDevice.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText = sbSql.ToString();
            cmd.AppendInParameter("Eigenschaft", typeof(int), lTypKreis);
            cmd.AppendInParameter("Mandant", typeof(short), Id);
            cmd.AppendInParameter("UserName", typeof(string), Benutzer.Name);

            using (var gr = cmd.ExecuteReader()) {
                if (gr.Read()) {
                    return Convert.ToInt16(gr.GetString("Gruppe"), CultureInfo.InvariantCulture);
                }
            }

            // sonst kleinsten Einsatz versuchen
            sbSql = new StringBuilder("SELECT MIN(CONVERT(SMALLINT,G.Gruppe)) AS MinGruppe");
            sbSql.Append(sbSqlWhere.ToString());

            // MIN over no rows yields NULL, which IsDBNull catches so execution falls through to
            // 0.
            using (var gr = _mainDevice.GenericConnection.ExecuteReader(sbSql.ToString()))
            if (gr.Read() && !gr.IsDBNull("MinGruppe"))
            {
                return gr.GetInt16("MinGruppe");
            }

            // oder Null als on-the-fly Kreis
            return 0;
        }

        public string GetAuswertungskreise(bool userSpecific, bool onlyAnBuKreise, bool onlyFuehrendeKreise) {
            return GetKreise((int)KhkGruppen.KhkGruppenTypen.Auswertungskreise, userSpecific, onlyFuehrendeKreise, false, onlyAnBuKreise);
        }

        public string GetAuswertungskreise(bool userSpecific, bool onlyAnBuKreise) {
            return GetKreise((int)KhkGruppen.KhkGruppenTypen.Auswertungskreise, userSpecific, false, false, onlyAnBuKreise);
        }

        public string GetJournale(bool userSpecific, bool onlyFuehrendeKreise, bool onlyNichtFuehrendeKreise) {
            return GetKreise((int)KhkGruppen.KhkGruppenTypen.Buchungskreise, userSpecific, onlyFuehrendeKreise, onlyNichtFuehrendeKreise, false);
        }

        public short GetStandardAuswertungskreis(bool onlyAnBuKreise, bool onlyNebenAnBuKreise) {
            return GetStandardKreis((int)KhkGruppen.KhkGruppenTypen.Auswertungskreise, false, false, onlyAnBuKreise, onlyNebenAnBuKreise);
        }

        public short GetStandardAuswertungskreis(bool onlyAnBuKreise) {
            return GetStandardKreis((int)KhkGruppen.KhkGruppenTypen.Auswertungskreise, false, false, onlyAnBuKreise, false);
        }

        public short GetStandardJournal(bool onlyFuehrendeKreise, bool onlyNichtFuehrendeKreise) {
            return GetStandardKreis((int)KhkGruppen.KhkGruppenTypen.Buchungskreise, onlyFuehrendeKreise, onlyNichtFuehrendeKreise, false, false);
        }

        public bool UserHasRightForAuswertungskreis(short auswertungskreis) {
            return UserHasRightForKreis(_benutzer.Name, (int)KhkGruppen.KhkGruppenTypen.Auswertungskreise, auswertungskreis);
        }

        public bool UserHasRightForJournal(short journal) {
            return UserHasRightForKreis(_benutzer.Name, (int)KhkGruppen.KhkGruppenTypen.Buchungskreise, journal);
        }

        public bool UserHasRightForJournal(string benutzerName, short journal) {
            return UserHasRightForKreis(benutzerName, (int)KhkGruppen.KhkGruppenTypen.Buchungskreise, journal);
        }

        /// <summary>
        /// True when the user's rule leaves as many journals as exist, optionally counting only Tag
        /// -1 journals. Example: 5 journals, with the rule allowing 4, gives false.
        /// </summary>
        public bool UserHasRightForAlleJournale(bool onlyFuehrendeKreise) {
            string strClauseRule = GetRuleSqlClause(_benutzer.Name, (int)KhkGruppen.KhkGruppenTypen.Buchungskreise).Replace("$&$", "Gruppe");
            string strSqlClauseAlle = "Typ=10000";

            if (onlyFuehrendeKreise) {
                strSqlClauseAlle += " AND Tag='-1'";
            }

            string strSqlClauseUser = SqlStrings.ClauseAnd(strSqlClauseAlle, strClauseRule);
            return _mainDevice.Lookup.RowCount("KHKGruppen", strSqlClauseAlle) == _mainDevice.Lookup.RowCount("KHKGruppen", strSqlClauseUser);
        }
        #endregion

        #endregion

        #region History
        /// <summary>
        /// Create log
        /// ActionType: StoredFunction
        /// APP: Application
        /// Origin: History
        /// </summary>
        /// <param name="applicationId">Application</param>
        /// <param name="origin">Origin (History = 0)</param>
        /// <param name="caption">Title</param>
        /// <param name="expression">Functioncall</param>
        /// <param name="details">Details  (List<ScriptText>)</param>
        /// <returns>true if created</returns>
        public bool CreateFunctionHistoryEntry(string applicationId, int origin, string caption, string expression, string details) {
            // The limit comes from the user's FunctionHistory MaxLength preference for this
            // application, "20" by default; a non-numeric stored value makes Convert.ToInt32
            // throw.
            var maximumNumberOfHistoryEntries =
                Convert.ToInt32(Benutzer.GetPreference(applicationId, "Options", "FunctionHistory", "MaxLength", "20"));
            IGenericCommand command;
            // The command is built and its parameters declared once per device command cache;
            // later calls reuse it and pass their values in the declared order.
            if (!_mainDevice.GenericCommandCache.TryGetValue("spCreateFunctionHistory", out command)) {
                command = _mainDevice.GenericCommandCache.CreateStoredProcCommand("spCreateFunctionHistory");
                command.AppendInParameter("Mandant", typeof (short));
                command.AppendInParameter("UserName", typeof (string));
                command.AppendInParameter("App", typeof (string));
                command.AppendInParameter("Origin", typeof (string));
                command.AppendInParameter("Caption", typeof (string));
                command.AppendInParameter("Expression", typeof (string));
                command.AppendInParameter("Details", typeof (string));
                command.AppendInParameter("MaxRecordCount", typeof (int));
            }

            // Values follow the declared order: ID, user, application, origin, caption,
            // expression, details, limit; the returned state decides the result.
            var commandResult = command.TryExecuteNonQuery(Id, Benutzer.Name, applicationId, origin, caption, expression,
                                                           details, maximumNumberOfHistoryEntries);
            return commandResult.State.IsSucceeded;
        }

        /// <summary>
        /// Create log
        /// APP: Class
        /// Origin: History
        /// Functioncall: Primary keys: DataRow.ToCsv();
        /// </summary>
        /// <param name="applicationId">Application</param>
        /// <param name="className">classname</param>
        /// <param name="key">primary key (can be null)</param>
        /// <returns>true if created</returns>
        public bool CreateClassHistoryEntry(string applicationId, string className, string key) {
                    // Elapsed time is logged after execution together with the two given
                    // thresholds.
                    long tic = HighResolutionTimer.Now();

            var maximumNumberOfHistoryEntries =
                Convert.ToInt32(Benutzer.GetPreference(applicationId, "Options", "ClassHistory", "MaxLength", "20"));
            IGenericCommand command;
            // Same caching as for the function history; the application ID is used only for the
            // preference lookup and is not a parameter.
            if (!_mainDevice.GenericCommandCache.TryGetValue("spCreateClassHistory", out command)) {
                command = _mainDevice.GenericCommandCache.CreateStoredProcCommand("spCreateClassHistory");
                command.AppendInParameter("Mandant", typeof (short));
                command.AppendInParameter("UserName", typeof (string));
                command.AppendInParameter("Class", typeof (string));
                command.AppendInParameter("Key", typeof (string));
                command.AppendInParameter("MaxRecordCount", typeof (int));
            }

            var commandResult = command.TryExecuteNonQuery(Id, Benutzer.Name, className, key,
                                                           maximumNumberOfHistoryEntries);

            TraceLog.Logger.LogTime("spCreateClassHistory", tic, TimeSpan.FromMilliseconds(100), TimeSpan.FromMilliseconds(30));

            return commandResult.State.IsSucceeded;
        }
        #endregion

        #region DCM
        
        /// <summary>
        /// Each overload pair funnels into a private method; the name-only overload passes
        /// DcmListId.Undefined, and the ID overload resolves the name through DcmDefinitionManager.
        /// </summary>
        public bool ExecuteDCM(string dcmDefinitionListName, DcmContextEngine context) {
            return ExecuteDCM(DcmDefinitionManager.DcmListId.Undefined, dcmDefinitionListName, context);
        }

        public bool ExecuteDCM(DcmDefinitionManager.DcmListId dcmDefinitionListId, DcmContextEngine context) {
            return ExecuteDCM(dcmDefinitionListId, DcmDefinitionManager.GetDefinitionListname(dcmDefinitionListId), context);
        }
        
        private bool ExecuteDCM(DcmDefinitionManager.DcmListId dcmDefinitionListID, string dcmDefinitionListName, DcmContextEngine context) {
            // A new bag is created per call, separate from the ParameterBag property, and bound
            // with the list ID, the name and this object into the context before the shared
            // dispatcher runs the list.
            var propertyBag = new ParameterBag();
            
            context.SetSystemContext(dcmDefinitionListID, dcmDefinitionListName, propertyBag, true, this);

            return DcmDispatcher.Instance.ExecuteList(context);
        }
        
        public bool ExecuteDCM2(string dcmDefinitionListName, DcmContextEngine2 context) {
            return ExecuteDCM2(DcmDefinitionManager.DcmListId.Undefined, dcmDefinitionListName, context);
        }

        public bool ExecuteDCM2(DcmDefinitionManager.DcmListId dcmDefinitionListId, DcmContextEngine2 context) {
            return ExecuteDCM2(dcmDefinitionListId, DcmDefinitionManager.GetDefinitionListname(dcmDefinitionListId), context);
        }
        
        /// <summary>
        /// Same sequence as ExecuteDCM, for the second context type.
        /// </summary>
        private bool ExecuteDCM2(DcmDefinitionManager.DcmListId dcmDefinitionListID, string dcmDefinitionListName, DcmContextEngine2 context) {
            var propertyBag = new ParameterBag();

            context.SetSystemContext(dcmDefinitionListID, dcmDefinitionListName, propertyBag, true, this);

            return DcmDispatcher.Instance.ExecuteList(context);
        }

    #endregion

        #region Parameter Management

        /// <summary>
        /// Gets or sets the parameter bag for the context.
        /// </summary>
        /// <value>
        /// The parameter bag for the context.
        /// </value>
        public ParameterBag ParameterBag {
            // Created lazily; setting null makes the next read create a fresh, empty bag.
            get {
                if (_parameterBag == null) {
                    _parameterBag = new ParameterBag();
                }

                return _parameterBag;
            }
            set { _parameterBag = value; }
        }

        #endregion

        #region IDisposable Members

        /// <summary>
        /// Finalizer path for instances that were never disposed.
        /// </summary>
        ~Mandant() {
            Dispose(false);
        }

        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this); 
        }

        // performs Dispose operations
        protected virtual void Dispose(bool disposing) {
            // check if object already disposed
            if (_disposed) {
                return;
            }
            
            // Close runs before detaching, so locks and subscriptions are released while the
            // session link still exists.
            Close();

            // Skipped when Detach already cleared the session, in which case the manager is not
            // notified again.
            if (_session != null) {
                _session.MandantManager.DetachMandant(this);
                _session = null;
            }

            _disposed = true;
        }
        #endregion
    }
}
