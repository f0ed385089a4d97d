/*
 * Holds a cached snapshot of one license entitlement, identified by customer, multi-user service,
 * serial number, product name and product version. Each operation opens a new SlsEntitlementReader
 * with these five values, runs one query or command, and closes it. Operations that change or
 * re-fetch the license then call RefreshData with refreshEntitlement true, so the cached fields
 * match what the server now holds. RefreshData first resets every field through InitVariables and
 * then reads the license storage, both hardware signatures, the requested constraints and the
 * typed properties; any value that cannot be converted aborts with LicenseAccessException. The
 * public properties only return this snapshot and never contact the server.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Renlarex.Core.Logging;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Licensing
{
    public class SlsEntitlementBase
    {
        #region Constants

        /// <summary>
        /// Command and query names handed to the native library, through the reader or directly
        /// through SafeNativeMethods in IsMultiUserServiceInternetConnected.
        /// </summary>
        private const string SLSExecuteCheckInternetConnection = "SLS.CheckInternetConnection";
        private const string SLSComputeHardwareSignature = "SLS.ComputeHardwareSignature";
        private const string SLSLicenseChanged = "SLS.LicenseChanged";
        private const string SLSForceRetrieveFullLicense = "SLS.ForceRetrieveFullLicense";
        private const string SLSRetrieveFullLicense = "SLS.RetrieveFullLicense";
        // ReSharper disable InconsistentNaming

        private const string SLSPropertyHardwareSignature = "HardwareSignature";
        /// <summary>
        /// Entitlement property names read with reader.GetPropertyString in RefreshData; each feeds
        /// one cached field below.
        /// </summary>
        private const string SLSPropertyHardwareSwitchDates = "HWSwitchDates";
        private const string SLSPropertyMaxHardwareSwitchCount = "MaxHWSwitchCount";
        private const string SLSPropertyMaxHardwareSwitchAge = "MaxHWSwitchAge";
        private const string SLSPropertyLastModificationDate = "LastModificationDate";
        private const string SLSPropertyLastConnectionDate = "LastConnectionDate";
        private const string SLSPropertyActivationDate = "ActivatedDate";
        private const string SLSPropertyMaxParallelInstallations = "MaxParallelInstallations";
        private const string SLSPropertyConnectWithinPeriod = "ConnectWithinPeriod";
        private const string SLSPropertyValidFrom = "ValidFrom";
        private const string SLSPropertyValidTo = "ValidTo";
        private const string SLSPropertyState = "State";
        // ReSharper restore InconsistentNaming

        private const string SLSExecuteActivateInstallation = "SLS.ActivateInstallation";
        /// <summary>
        /// Commands run through reader.Execute, or reader.TryExecute in the Try variants.
        /// </summary>
        private const string SLSExecuteNotify = "SLS.Notify";
        private const string SLSExecuteUnRegisterInstallation = "SLS.UnRegisterInstallation";
        private const string SLSStartLicenseThread = "SLS.StartLicenseThread";
        private const string SLSStopLicenseThread = "SLS.StopLicenseThread";

        #endregion

        #region Fields

        /// <summary>
        /// Logger scoped to this class; RefreshData logs every property it reads at verbose level
        /// and a missing constraint as an error.
        /// </summary>
        private ILogger _logger;

        /// <summary>
        /// Set once by the constructor and passed unchanged to every reader.Open call, so all
        /// operations address the same entitlement.
        /// </summary>
        private string _customerId;
        private string _multiUserServiceName;
        private string _serialNumber;
        private string _productName;
        private string _productVersion;
        /// <summary>
        /// Constraint names to load on each refresh; may be null, in which case the constraint
        /// collection stays empty.
        /// </summary>
        private IEnumerable<string> _constraintNames;

        /// <summary>
        /// The fields from here on are the cached snapshot; InitVariables resets them and
        /// RefreshData fills them again.
        /// </summary>
        private ILicenseDataStorage _sageLicense;
        private string _registeredHardwareSignature;
        private string _computedHardwareSignature;
        private SlsConstraintCollectionWrapper _constraints;
        /// <summary>
        /// Kept in ascending order, because ConvertSlsPropertyToDateList sorts it before it is
        /// stored.
        /// </summary>
        private List<DateTime> _hwSwitchDates;
        private int _maxHWSwitchCount;
        private int _maxHWSwitchAge;
        private DateTime _lastModificationDate;
        /// <summary>
        /// The nullable dates stay null when their property is empty, so "not set" can be told
        /// apart from a real date.
        /// </summary>
        private DateTime? _lastConnectionDate;
        private DateTime? _activationDate;
        private int _maxParallelInstallations;
        private int _connectWithinPeriod;
        private DateTime? _validFrom;
        private DateTime? _validTo;
        private SLSLicenseState _state;

        #endregion

        /// <summary>
        /// Ermittelt ob für den eingetragenen Multiuserservice ein Verbindungsaufbau mit dem Internet verfügbar ist
        /// </summary>
        /// <returns>true, wenn ein gültiger Verbindungsaufbau eingerichtet wurde; false andernfalls</returns>
        public static bool IsMultiUserServiceInternetConnected(string multiUserServiceName)
        {
            // An empty name is rejected too, still with ArgumentNullException.
            if (String.IsNullOrEmpty(multiUserServiceName))
            {
                throw new ArgumentNullException("multiUserServiceName");
            }

            // Lizenzbibliothek initialisieren
            int licenseHandle = SafeNativeMethods.Create("LicenseInfo");
            // Create returns 0 when License.dll or its Create entry point cannot be found, so this
            // also covers a missing library.
            if (licenseHandle == 0)
            {
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);
            }

            // Daten belegen
            SafeNativeMethods.Set(licenseHandle, "MultiUserService.Name", multiUserServiceName, "", "", "", "", "", "");

            // The result of Set is not checked; only the outcome of the connection check is
            // returned.
            bool result = SafeNativeMethods.Execute(licenseHandle, SLSExecuteCheckInternetConnection, "", "", "");

            SafeNativeMethods.Release(licenseHandle);

            return result;
        }

        /// <summary>
        /// All five identifiers are required; null or empty throws ArgumentNullException before any
        /// reader is opened. constraints may be null. The first load passes refreshEntitlement
        /// false, so RefreshData works with what the reader holds after Open and does not call
        /// LoadEntitlement. A LicenseAccessException from RefreshData escapes the constructor, so
        /// no instance is created for an entitlement with unreadable data.
        /// </summary>
        public SlsEntitlementBase(string customerId, string multiUserServiceName, string serialNumber, string productName, string productVersion, IEnumerable<string> constraints)
        {
            if (String.IsNullOrEmpty(customerId))
            {
                throw new ArgumentNullException("customerId");
            }
            if (String.IsNullOrEmpty(multiUserServiceName))
            {
                throw new ArgumentNullException("multiUserServiceName");
            }
            if (String.IsNullOrEmpty(serialNumber))
            {
                throw new ArgumentNullException("serialNumber");
            }
            if (String.IsNullOrEmpty(productName))
            {
                throw new ArgumentNullException("productName");
            }
            if (String.IsNullOrEmpty(productVersion))
            {
                throw new ArgumentNullException("productVersion");
            }

            _logger = TraceLog.Logger.InContext("SlsEntitlementBase");

            _customerId = customerId;
            _multiUserServiceName = multiUserServiceName;
            _serialNumber = serialNumber;
            _productName = productName;
            _productVersion = productVersion;
            _constraintNames = constraints;

            // The using block disposes the reader even when RefreshData throws; Close is reached
            // only on success.
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                RefreshData(reader, false);
                reader.Close();
            }
        }

        /// <summary>
        /// Returns every cached field to its empty state. If RefreshData throws partway, the fields
        /// it has not reached yet keep these defaults and not values from the earlier load.
        /// </summary>
        private void InitVariables()
        {
            // Lizenzdatei
            _sageLicense = null;

            // Hardware-Signaturen
            _registeredHardwareSignature = null;
            _computedHardwareSignature = null;

            // Beschränkungen
            _constraints = null;

            // Eigenschaften
            _hwSwitchDates = null;
            _maxHWSwitchCount = 0;
            _maxHWSwitchAge = 0;
            // DateTime.MinValue stands for "not loaded", because this field is not nullable.
            _lastModificationDate = DateTime.MinValue;
            _lastConnectionDate = null;
            _activationDate = null;
            _maxParallelInstallations = 0;
            _connectWithinPeriod = 0;
            _validFrom = null;
            _validTo = null;
            _state = SLSLicenseState.None;
        }

        /// <summary>
        /// Rebuilds the snapshot from an open reader. A null or closed reader is rejected before
        /// anything is reset. The order is: reset, optionally reload the entitlement, license
        /// storage, hardware signatures, constraints, then properties. A conversion failure throws
        /// LicenseAccessException and stops the refresh at that property.
        /// </summary>
        private void RefreshData(SlsEntitlementReader reader, bool refreshEntitlement)
        {
            if (reader == null)
            {
                throw new ArgumentNullException("reader");
            }
            if (!reader.IsOpen)
            {
                throw new ArgumentException(Properties.Resources.ErrorReaderIsClosed, "reader");
            }

            // Variablen initialisieren
            InitVariables();

            // Lizenzdaten ermitteln
            if (refreshEntitlement)
            {
                // LoadEntitlement runs only after operations that change or re-fetch the license,
                // so the reader reloads server data before the fields are read.
                reader.LoadEntitlement();
            }
            _sageLicense = reader.SageLicense;

            // Hardware-Signatur ermitteln
            _registeredHardwareSignature = reader.GetPropertyString(SLSPropertyHardwareSignature);
            // The registered signature comes from the entitlement property, while the computed one
            // is asked from the library through the reader. Both are cached so callers can compare
            // them without another round trip.
            _computedHardwareSignature = reader.GetString(SLSComputeHardwareSignature);

            // Beschränkungen ermitteln
            _constraints = new SlsConstraintCollectionWrapper();
            // Names are read in list order. The first name the reader cannot resolve is logged and
            // ends the whole refresh with LicenseAccessException; constraints added before it stay
            // only in the new, incomplete collection.
            if (_constraintNames != null)
            {
                foreach (string name in _constraintNames)
                {
                    SlsConstraint constraint = reader.GetConstraint(name);
                    if (constraint == null)
                    {
                        _logger.LogError("Ermittle Beschränkung '{0}': {1}", name, string.Format(Properties.Resources.LicenseExceptionInvalidConstraint, name));
                        throw new LicenseAccessException(string.Format(Properties.Resources.LicenseExceptionInvalidConstraint, name));
                    }

                    _constraints.Add(constraint);
                    _logger.LogVerbose("Ermittle Beschränkung '{0}': {1}", name, constraint);
                }
            }

            // Eigenschaften ermitteln
            string value = null;

            // Hardware-Wechsel-Daten ermitteln
            value = reader.GetPropertyString(SLSPropertyHardwareSwitchDates);
            // Empty text yields an empty list rather than an error, because empty items are
            // skipped.
            _hwSwitchDates = ConvertSlsPropertyToDateList(SLSPropertyHardwareSwitchDates, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyHardwareSwitchDates, String.Join(", ", _hwSwitchDates.Select(x => x.ToString("dd.MM.yyyy")).ToArray()));

            // Maximale Anzahl an Hardware-Wechseln ermitteln
            value = reader.GetPropertyString(SLSPropertyMaxHardwareSwitchCount);
            // Required numeric property: empty or non-numeric text throws LicenseAccessException
            // naming the property and the value.
            _maxHWSwitchCount = ConvertSlsPropertyToInt32(SLSPropertyMaxHardwareSwitchCount, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyMaxHardwareSwitchCount, _maxHWSwitchCount.ToString());

            // Maximales Alter für Hardware-Wechsel ermitteln
            value = reader.GetPropertyString(SLSPropertyMaxHardwareSwitchAge);
            _maxHWSwitchAge = ConvertSlsPropertyToInt32(SLSPropertyMaxHardwareSwitchAge, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyMaxHardwareSwitchAge, _maxHWSwitchAge.ToString());

            // Letztes Modifikationsdatum ermitteln
            value = reader.GetPropertyString(SLSPropertyLastModificationDate);
            // Unlike the nullable dates below, this date is mandatory: empty text fails TryParse
            // and throws.
            _lastModificationDate = ConvertSlsPropertyToDate(SLSPropertyLastModificationDate, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyLastModificationDate, _lastModificationDate.ToString("dd.MM.yyyy"));

            // Letztes Verbindungsdatum ermitteln
            value = reader.GetPropertyString(SLSPropertyLastConnectionDate);
            // Optional date: null or empty text leaves the field null and logs "<leer>". Non-empty
            // text that does not parse still throws.
            if (!String.IsNullOrEmpty(value))
            {
                _lastConnectionDate = ConvertSlsPropertyToDate(SLSPropertyLastConnectionDate, value);
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyLastConnectionDate, _lastConnectionDate.Value.ToString("dd.MM.yyyy"));
            }
            else
            {
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyLastConnectionDate, "<leer>");
            }

            // Aktivierungsdatum ermitteln
            value = reader.GetPropertyString(SLSPropertyActivationDate);
            if (!String.IsNullOrEmpty(value))
            {
                // IsActivated derives only from whether this date was set.
                _activationDate = ConvertSlsPropertyToDate(SLSPropertyActivationDate, value);
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyActivationDate, _activationDate.Value.ToString("dd.MM.yyyy"));
            }
            else
            {
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyActivationDate, "<leer>");
            }

            // Maximale Redundanzstufen ermitteln
            value = reader.GetPropertyString(SLSPropertyMaxParallelInstallations);
            // Required like the other integers; empty text throws.
            _maxParallelInstallations = ConvertSlsPropertyToInt32(SLSPropertyMaxParallelInstallations, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyMaxParallelInstallations, _maxParallelInstallations.ToString());

            // Verbindungszeitraum ermitteln
            value = reader.GetPropertyString(SLSPropertyConnectWithinPeriod);
            _connectWithinPeriod = ConvertSlsPropertyToInt32(SLSPropertyConnectWithinPeriod, value);
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyConnectWithinPeriod, _connectWithinPeriod.ToString());

            // Gültigkeitsbeginn ermitteln
            value = reader.GetPropertyString(SLSPropertyValidFrom);
            if (!String.IsNullOrEmpty(value))
            {
                // Same rule as the other optional dates: empty text means no start date, and
                // unparsable text throws.
                _validFrom = ConvertSlsPropertyToDate(SLSPropertyValidFrom, value);
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyValidFrom, _validFrom.Value.ToString("dd.MM.yyyy"));
            }
            else
            {
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyValidFrom, "<leer>");
            }

            // Gültigkeitsende ermitteln
            value = reader.GetPropertyString(SLSPropertyValidTo);
            if (!String.IsNullOrEmpty(value))
            {
                // Same rule for the end date: empty text leaves ValidTo null.
                _validTo = ConvertSlsPropertyToDate(SLSPropertyValidTo, value);
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyValidTo, _validTo.Value.ToString("dd.MM.yyyy"));
            }
            else
            {
                _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1}", SLSPropertyValidTo, "<leer>");
            }

            // Status ermitteln
            value = reader.GetPropertyString(SLSPropertyState);

            // Statusbezeichnung normalisieren
            switch (value.ToLower())
            {
                // Matched after ToLower, so "Deleted" and "DELETED" both map here. Any other text,
                // for example "Active", falls to None.
                case "deleted":
                    _state = SLSLicenseState.Deleted;
                    break;

                default:
                    _state = SLSLicenseState.None;
                    break;
            }
            // Both the mapped enum and the raw text are logged, so an unexpected server value can
            // still be seen.
            _logger.LogVerbose("Ermittle Eigenschaft '{0}': {1} (String: '{2}')", SLSPropertyState, _state.ToString("F"), value);
        }

        /// <summary>
        /// Parses with Int32.TryParse; name is used only in the error message. For example "5"
        /// gives 5, while "", null or "5a" throw LicenseAccessException.
        /// </summary>
        private int ConvertSlsPropertyToInt32(string name, string value)
        {
            int result;
            if (!Int32.TryParse(value, out result))
            {
                throw new LicenseAccessException(string.Format(Properties.Resources.LicenseExceptionInvalidCastInt32, value, name));
            }
            return result;
        }

        /// <summary>
        /// DateTime.TryParse uses the current culture, so "03.04.2020" is 3 April under a German
        /// culture. How the same text is read depends on the thread culture.
        /// </summary>
        private DateTime ConvertSlsPropertyToDate(string name, string value)
        {
            DateTime result;
            if (!DateTime.TryParse(value, out result))
            {
                throw new LicenseAccessException(string.Format(Properties.Resources.LicenseExceptionInvalidCastDate, value, name));
            }
            return result;
        }

        /// <summary>
        /// Splits the text on commas and parses each non-empty item as a date. Any bad item throws
        /// LicenseAccessException naming that item. For example "05.03.2021,01.02.2020," gives two
        /// dates, and the trailing empty item is skipped.
        /// </summary>
        private List<DateTime> ConvertSlsPropertyToDateList(string name, string value)
        {
            string[] items = value.Split(',');
            List<DateTime> result = new List<DateTime>();
            foreach (string item in items)
            {
                if (!String.IsNullOrEmpty(item))
                {
                    DateTime dt;
                    if (!DateTime.TryParse(item, out dt))
                    {
                        throw new LicenseAccessException(string.Format(Properties.Resources.LicenseExceptionInvalidCastDate, item, name));
                    }
                    result.Add(dt);
                }
            }
            // Sorting makes the list chronological whatever order the server stores it in; the
            // example above becomes 01.02.2020, 05.03.2021.
            result.Sort();
            return result;
        }

        /// <summary>
        /// Ermittelt ob die Lizenzdatei auf dem Server seit dem Einlesen verändert wurde
        /// </summary>
        /// <param name="oldLicense">Lizenzstring, der auf dem System von der Anwendung eingelesen wurde</param>
        /// <returns>true, wenn die Datei auf dem Server verändert wurde, andernfalls false</returns>
        public bool HasLicenseChanged(string oldLicense)
        {
            // Asks the server, through a reader, whether the given license text is still current.
            // The answer is converted with Convert.ToBoolean, which accepts "True" or "False" in
            // any case and throws FormatException for other non-null text. The cached snapshot is
            // not refreshed here.
            if (String.IsNullOrEmpty(oldLicense))
            {
                throw new ArgumentNullException("oldLicense");
            }

            // Abfrage ausführen
            string result;
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                result = reader.GetString(SLSLicenseChanged, oldLicense, 10);
                reader.Close();
            }
            return Convert.ToBoolean(result);
        }

        /// <summary>
        /// Ermittelt ob die Lizenzdatei auf dem Server seit dem Einlesen verändert wurde
        /// </summary>
        /// <param name="oldLicense">Instanz von LicenseDataStorage, die auf dem System von der Anwendung eingelesen wurde</param>
        /// <returns>true, wenn die Datei auf dem Server verändert wurde, andernfalls false</returns>
        public bool HasLicenseChanged(ILicenseDataStorage oldLicense)
        {
            // Delegates to the string overload, so empty license data from the storage is rejected
            // there.
            if (oldLicense == null)
            {
                throw new ArgumentNullException("oldLicense");
            }
            return HasLicenseChanged(oldLicense.GetLicenseData());
        }

        /// <summary>
        /// Ermittelt die aktuell gültige und auf dem Server hinterlegte Lizenz
        /// </summary>
        /// <returns>die Lizenzdatei als Zeichenkette</returns>
        public string GetNewServerLicenseString()
        {
            // Uses the forcing command, while GetServerLicenseString uses the plain one. Both also
            // refresh the cached snapshot.
            return GetLicenseString(SLSForceRetrieveFullLicense);
        }

        /// <summary>
        /// Ermittelt die aktuell gültige und auf dem Server hinterlegte Lizenz
        /// </summary>
        /// <returns>Instanz von LicenseDataStorage mit der Lizenzdatei</returns>
        public ILicenseDataStorage GetNewServerLicense()
        {
            // Wraps the text in a new storage instance; the instance cached in SageLicense is a
            // separate object set by the refresh.
            return new LicenseDataStorageString(GetNewServerLicenseString());
        }

        /// <summary>
        /// Ermittelt die aktuell für diese Installation gültige Lizenz vom Lizenzserver
        /// </summary>
        /// <returns>die Lizenzdatei als Zeichenkette</returns>
        public string GetServerLicenseString()
        {
            // Goes through GetLicenseString, so the cached snapshot is refreshed as well.
            return GetLicenseString(SLSRetrieveFullLicense);
        }

        /// <summary>
        /// Ermittelt die aktuell für diese Installation gültige Lizenz vom Lizenzserver
        /// </summary>
        /// <returns>Instanz von LicenseDataStorage mit der Lizenzdatei</returns>
        public ILicenseDataStorage GetServerLicense()
        {
            return new LicenseDataStorageString(GetServerLicenseString());
        }

        /// <summary>
        /// Fetches the license text with the given command and then refreshes the snapshot from the
        /// same reader, so the cached fields describe the license just fetched. If the refresh
        /// throws, the exception propagates and the fetched text is not returned.
        /// </summary>
        protected string GetLicenseString(string mode)
        {
            string result;
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                result = reader.GetString(mode, 100000);
                RefreshData(reader, true);
                reader.Close();
            }
            return result;
        }

        /// <summary>
        /// Ermittelt den Berechtigungswert, der in der Lizenz hinterlegt ist
        /// </summary>
        /// <param name="name">Name der Beschränkung, für die der Wert ermittelt werden soll</param>
        /// <returns>die Beschränkung aus der Lizenz</returns>
        public SlsConstraint Constraint(string name)
        {
            // Only names given in the constructor's constraints list were loaded into the
            // collection.
            return _constraints[name];
        }

        /// <summary>
        /// Ermittelt die aktuell gültige Lizenz und aktiviert die Installation auf diese Lizenz
        /// </summary>
        /// <exception cref="LicenseAccessException">Tritt auf, wenn ein Fehler bei der Aktivierung auftritt</exception>
        public void ActivateInstallation()
        {
            // If Execute throws, RefreshData is skipped and the previous snapshot stays in place.
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                reader.Execute(SLSExecuteActivateInstallation);
                RefreshData(reader, true);
                reader.Close();
            }
        }

        /// <summary>
        /// Ermittelt die aktuell gültige Lizenz und aktiviert die Installation auf diese Lizenz
        /// </summary>
        /// <returns>true, wenn die Aktivierung erfolgreich war; false wenn die Aktivierung fehlschlug</returns>
        public bool TryActivateInstallation()
        {
            // The snapshot is refreshed only on success, so a failed activation leaves the cached
            // data unchanged.
            bool result;
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                result = reader.TryExecute(SLSExecuteActivateInstallation);
                if (result)
                {
                    RefreshData(reader, true);
                }
                reader.Close();
            }
            return result;
        }

        /// <summary>
        /// Sendet eine Benachrichtigung an den Lizenzserver
        /// </summary>
        /// <param name="notificationCode">der Programmier-definierte Fehlercode</param>
        /// <param name="detail">die Fehlerbeschreibung</param>
        /// <exception cref="LicenseAccessException">Tritt auf, wenn ein Fehler bei der Anmeldung auftritt</exception>
        public void Notify(string notificationCode, string detail)
        {
            // Both arguments are required here, unlike TryNotify, which checks neither.
            if (String.IsNullOrEmpty(notificationCode))
            {
                throw new ArgumentNullException("notificationCode");
            }
            if (String.IsNullOrEmpty(detail))
            {
                throw new ArgumentNullException("detail");
            }

            // Abfrage ausführen
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                // Sends the computed signature cached by the last refresh; it is not recomputed
                // for this call.
                reader.Execute(SLSExecuteNotify, ComputedHardwareSignature, notificationCode, detail);
                reader.Close();
            }
        }

        /// <summary>
        /// Sendet eine Benachrichtigung an den Lizenzserver
        /// </summary>
        /// <param name="notificationCode">der Programmier-definierte Fehlercode</param>
        /// <param name="detail">die Fehlerbeschreibung</param>
        public bool TryNotify(string notificationCode, string detail)
        {
            // Abfrage ausführen
            bool result;
            // Does not validate its arguments and does not refresh the snapshot; the outcome of
            // TryExecute is returned as is.
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                result = reader.TryExecute(SLSExecuteNotify, ComputedHardwareSignature, notificationCode, detail);
                reader.Close();
            }
            return result;
        }

        /// <summary>
        /// Hebt die Aktivierung auf
        /// </summary>
        /// <exception cref="LicenseAccessException">Tritt auf, wenn ein Fehler bei der Anmeldung auftritt</exception>
        public void UnRegisterInstallation()
        {
            // Installation abmelden
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                // Same order as activation: run the command, then reload and refresh so
                // IsActivated and the other fields reflect the change.
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                reader.Execute(SLSExecuteUnRegisterInstallation);
                RefreshData(reader, true);
                reader.Close();
            }
        }

        /// <summary>
        /// Hebt die Aktivierung auf
        /// </summary>
        /// <returns>true, wenn die Aufhebung erfolgreich war; false, wenn die Aufhebung fehlschlug</returns>
        public bool TryUnRegisterInstallation()
        {
            // The snapshot is refreshed only when unregistering succeeds.
            bool result;
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                result = reader.TryExecute(SLSExecuteUnRegisterInstallation);
                if (result)
                {
                    RefreshData(reader, true);
                }
                reader.Close();
            }
            return result;
        }

        /// <summary>
        /// interval is a byte, so the accepted range is 1 to 255; 0 throws. It is sent as decimal
        /// text, for example 30 becomes "30".
        /// </summary>
        protected void StartLicenseThread(byte interval)
        {
            if (interval == 0)
            {
                throw new ArgumentOutOfRangeException("interval", interval, Properties.Resources.ErrorIntervalTooSmall);
            }

            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                reader.Execute(SLSStartLicenseThread, interval.ToString(), "", "");
                reader.Close();
            }
        }

        /// <summary>
        /// Sends only the stop command; the snapshot is not refreshed.
        /// </summary>
        protected void StopLicenseThread()
        {
            using (SlsEntitlementReader reader = new SlsEntitlementReader())
            {
                reader.Open(_customerId, _multiUserServiceName, _serialNumber, _productName, _productVersion);
                reader.Execute(SLSStopLicenseThread);
                reader.Close();
            }
        }

        #region Properties

        /// <summary>
        /// Storage instance taken from the reader during the last refresh.
        /// </summary>
        public ILicenseDataStorage SageLicense
        {
            get { return _sageLicense; }
        }

        public string RegisteredHardwareSignature
        {
            get { return _registeredHardwareSignature; }
        }

        public string ComputedHardwareSignature
        {
            get { return _computedHardwareSignature; }
        }

        /// <summary>
        /// Returns a read-only wrapper around the current list. A later refresh assigns a new list,
        /// so a wrapper taken earlier keeps showing the old dates.
        /// </summary>
        public ReadOnlyCollection<DateTime> HardwareSwitchDates
        {
            get { return _hwSwitchDates.AsReadOnly(); }
        }

        public int MaxHardwareSwitchCount
        {
            get { return _maxHWSwitchCount; }
        }

        public int MaxHardwareSwitchAge
        {
            get { return _maxHWSwitchAge; }
        }

        public DateTime LastModificationDate
        {
            get { return _lastModificationDate; }
        }

        public DateTime? LastConnectionDate
        {
            get { return _lastConnectionDate; }
        }

        /// <summary>
        /// True exactly when the ActivatedDate property was non-empty at the last refresh.
        /// </summary>
        public Boolean IsActivated
        {
            get { return _activationDate.HasValue; }
        }

        public DateTime? ActivationDate
        {
            get { return _activationDate; }
        }

        /// <summary>
        /// Virtual, so derived classes can replace the value read from the entitlement.
        /// </summary>
        public virtual int MaxParallelInstallations
        {
            get { return _maxParallelInstallations; }
        }

        public int ConnectWithinPeriod
        {
            get { return _connectWithinPeriod; }
        }

        public DateTime? ValidFrom
        {
            get { return _validFrom; }
        }

        public DateTime? ValidTo
        {
            get { return _validTo; }
        }

        public SLSLicenseState State
        {
            get { return _state; }
        }

        #endregion
    }
}
