namespace Renlarex.OfficeLine.Engine
{
    using System;
    using System.Globalization;
    using System.Linq;

    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Devices;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using Renlarex.Core.Tools;
    using Renlarex.MultiUser.OfficeLine;
    using Renlarex.OfficeLine.Shared;
    using static Renlarex.Settings.OfficeLine.ConfigurationService;

    /// <summary>
    /// Der WaehrungsManager ist verantwortlich für den Zugriff auf die Währungen aus der Mandantendatenbank. 
    /// Er verwaltet intern die Bezugsverknüpfung zwischen den einzelnen Währungen und 
    /// repräsentiert diese über die jeweils dafür bereitgestellten Eigenschaften.
    /// Des weiteren führt er über Umrechnungsmethoden jeglicher Art zwischen den Währungen durch.
    /// </summary>
    public class WaehrungsManager : IStatusBoundObject
    {
        #region Felder
        /// <summary>
        /// Database access for the currency table; also used to save the euro row that InternalLoad
        /// creates when it is missing.
        /// </summary>
        private readonly MainDevice _device;
        private readonly PropertyManager _propertyManager;
        private readonly PeriodenManager _periodenManager;
        private readonly IMultiUserContext _multiUserContext;
        private readonly IClientCallback _clientCallback;

        /// <summary>
        /// Key returned by the multi-user subscription. InternalLoad queries it to find out whether
        /// the cached currencies must be dropped.
        /// </summary>
        private string _notificationKey;

        /// <summary>
        /// Cache of all currencies of the company. It is emptied and filled again by InternalLoad
        /// and emptied by InternalReset.
        /// </summary>
        private readonly WaehrungCollection _waehrungen;
        /// <summary>
        /// Stays null until InternalLoad has found the configured home currency. If that currency
        /// is missing and a client callback exists, it is still null afterwards.
        /// </summary>
        private Waehrung _waehrungMandant;
        private Waehrung _waehrungEUR;

        /// <summary>
        /// Year of the switch to the euro, read from the all-users properties on each load. Zero
        /// means no switch is configured, and then the home currency applies in every period.
        /// </summary>
        private short _jahrEuroumstellung;

        private short _mandantId;

        /// <summary>
        /// Set only at the very end of a complete InternalLoad. Any early return leaves it false,
        /// so the next access loads again.
        /// </summary>
        private bool _loaded;
        #endregion

        #region Konstruktoren
        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungsManager.
        /// </summary>
        /// <param name="device">MainDevice, das die Datenbank-Funktionalität für den Währungsmanager bereitstellt.</param>
        /// <param name="mandantId">Mandant-Id.</param>
        /// <param name="propertyManager">Property-Manager</param>
        /// <param name="periodenManager">Perioden-Manager</param>
        /// <param name="multiUserContext">MultiUser-Kontext.</param>
        /// <param name="clientCallback">Optional. Callback für Interaktion mit Client/Nutzer.</param>
        public WaehrungsManager(MainDevice device, short mandantId, PropertyManager propertyManager, PeriodenManager periodenManager, IMultiUserContext multiUserContext, IClientCallback clientCallback)
        {
            // Only the references are stored here. Nothing is read from the database until the
            // first access calls InternalLoad.
            _device = device;
            _mandantId = mandantId;
            _propertyManager = propertyManager;
            _periodenManager = periodenManager;
            _multiUserContext = multiUserContext;
            _clientCallback = clientCallback;

            _waehrungen = new WaehrungCollection();

            // Subscribes to change notifications for currencies so that other users' edits can
            // invalidate this cache.
            SetNotification();
        }

        public void Reset(StatusBinding statusBinding)
        {
            // StatusBinding is a flags value, so one call can both clear the data and renew the
            // subscription.
            if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
                InternalReset();

            // The multi-user context may have changed, so the subscription is renewed and the key
            // is replaced.
            if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
                SetNotification();
        }

        public void Load()
        {
            InternalLoad();
        }

        #endregion

        #region Multiuser-Support
        /// <summary>
        /// Initialisiert den MultiUser-Support.
        /// </summary>
        private void SetNotification()
        {
            _notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Währung");
        }
        #endregion

        #region private/internal Methoden
        /// <summary>
        /// Setzt die geladenen Waehrungen zurück.
        /// </summary>
        internal void InternalReset()
        {
            // Clears everything that InternalLoad sets, so the next access rebuilds the cache from
            // the database.
            _waehrungMandant = null;
            _waehrungEUR = null;
            _waehrungen.Clear();
            _loaded = false;
        }

        /// <summary>
        /// Lädt alle Waehrungen aus dem MainDevice und initialisiert diese.
        /// </summary>
        internal void InternalLoad()
        {
            // Bei MultiUser je nach Notification das Caching anpassen
            NotificationHandler.Current.Query(_notificationKey, InternalReset);

            // This must come after the notification query. The query may reset the cache and clear
            // this flag, which forces a reload.
            if (_loaded)
                return;

            // Read on every load because the conversion year can change between loads.
            _jahrEuroumstellung = _propertyManager.PropertiesAllUsers.JahrEuroumstellung;

            _waehrungen.Clear();

            foreach (var row in _device.Entities.Waehrungen.GetList())
            {
                // A BezugEUR value above 1 stops the whole load. One bad row makes every currency
                // unavailable.
                if (row.BezugEUR > 1)
                    throw new WaehrungInvalidEurParitaetException();

                int beitritt;
                // A missing or invalid join date gives 0, which Validate reports as "join missing"
                // for the fixed euro currencies.
                if (row.Beitrittsdatum.HasValue && DateTimeHelper.IsValidDate(row.Beitrittsdatum))
                    beitritt = _periodenManager.Perioden.Date2Periode(row.Beitrittsdatum.Value).Value;
                else
                    beitritt = 0;

                // Every currency gets the conversion year and its join period. The links to the
                // home currency and the euro are set after the loop.
                _waehrungen.Add(new Waehrung(_device, row, _jahrEuroumstellung, beitritt));
            }

            // Ensures that a euro currency always exists. The new row is saved permanently in the
            // company database, not only cached.
            if (!_waehrungen.Contains(CommonConstants.WaehrungskennzeichenEUR))
            {
                var neueWaehrung = _device.Entities.Waehrungen.Create(CommonConstants.WaehrungskennzeichenEUR);
                neueWaehrung.Kurzbezeichnung = CommonConstants.WaehrungskennzeichenEUR;
                neueWaehrung.Bezeichnung = "Euro";
                // Both references are 1 because the euro refers to itself.
                neueWaehrung.Bezug = 1;
                neueWaehrung.BezugEUR = 1;
                // Two decimal places with a rounding step of 0.01.
                neueWaehrung.Nks = 2;
                neueWaehrung.Rundung = 0.01M;
                neueWaehrung.Save();
                _waehrungen.Add(new Waehrung(_device, neueWaehrung, _jahrEuroumstellung, 0));
            }

            // From here on _waehrungEUR is never null for the rest of the load.
            _waehrungEUR = _waehrungen[CommonConstants.WaehrungskennzeichenEUR];

            var wkz = _propertyManager.PropertiesAllUsers.EigenwaehrungWkz;

            // The home currency comes from the properties and may name a code that is not in the
            // table.
            if (!_waehrungen.Contains(wkz))
            {
                // With a client callback the user gets a message and the load stops without an
                // exception. The flag stays false and _waehrungMandant stays null. Without a
                // callback the caller receives the exception instead.
                if (_clientCallback != null)
                {
                    _clientCallback.ShowMessage(Properties.Resources.WaehrungMandantNotFoundErrorMessageFormat(wkz), 0, 16, 0);
                    return;
                }
                throw new WaehrungNotFoundException(wkz);
            }

            _waehrungMandant = _waehrungen[wkz];

            // Bezüge und EUR Bezüge setzen
            foreach (var waehrung in _waehrungen)
            {
                waehrung.SetWaehrungMandant(_waehrungMandant);
                waehrung.SetWaehrungEUR(_waehrungEUR);
            }

            // EUR-Umrechnungen prüfen
            if ((int)ConfigurationAccess.CurrentUserConfig.QueryValue(@"Options\CheckCurrencies", _device.GUID, 0) == 0)
            {
                string message = String.Empty;
                // Validate runs only when the option is 0, and the message is shown only when a
                // callback exists. The option is written to -1 only when the dialog returns 7.
                if (!Validate(ref message)
                    && _clientCallback != null
                    && _clientCallback.ShowMessage(message, 4, 16, 0) == (int)MessageResult.No)
                {
                    ConfigurationAccess.CurrentUserConfig.SetValue(
                        @"Options\CheckCurrencies",
                        _device.GUID,
                        -1);
                }
            }

            // The flag is set last, so the loaded state is recorded only after all the steps above
            // have succeeded.
            _loaded = true;
        }
        #endregion

        #region public Methoden
        /// <summary>
        /// Liefert die verwalteten Währungen.
        /// </summary>
        public WaehrungCollection Waehrungen
        {
            get
            {
                // Every public getter loads lazily, and the load also applies any pending
                // multi-user reset.
                this.InternalLoad();

                return _waehrungen;
            }
        }

        /// <summary>
        /// Liefert eine Währungsinstanz anhand von Kennzeichen.
        /// </summary>
        /// <param name="wkz">Währungskennzeichen. Ein "leeres Kennzeichen" liefert die Eigenwährung gemäß des EUR-Status.</param>
        /// <returns>Währung</returns>
        public Waehrung GetWaehrung(string wkz)
        {
            this.InternalLoad();

            // An empty code or "*" means the home currency. It is the euro once a conversion year
            // is set, otherwise the company currency.
            if (string.IsNullOrEmpty(wkz) || // Technisch eine Stornierung, bitte nicht ändern
                wkz == "*")
                //EUR-Status prüfen
                return _jahrEuroumstellung > 0 ? _waehrungEUR : _waehrungMandant;

            // The euro and the home currency are compared without regard to case before the
            // collection lookup.
            if (StringHelper.EqualsIgnCase(wkz, _waehrungEUR.Wkz))
                return _waehrungEUR;

            if (StringHelper.EqualsIgnCase(wkz, _waehrungMandant.Wkz))
                return _waehrungMandant;

            if (_waehrungen.Contains(wkz))
                return _waehrungen[wkz];

            // An unknown code is always an error and never returns null.
            throw new WaehrungNotFoundException(wkz);
        }

        /// <summary>
        /// Liefert die Mandantenwährung
        /// </summary>
        public Waehrung WaehrungMandant
        {
            get
            {
                this.InternalLoad();

                return _waehrungMandant;
            }
        }

        /// <summary>
        /// Liefert die EUR-Währung.
        /// </summary>
        public Waehrung WaehrungEUR
        {
            get
            {
                this.InternalLoad();

                return _waehrungEUR;
            }
        }

        /// <summary>
        /// Liefert die gültige Eigenwährung einer angegebenen Periode oder eines Jahres.
        /// </summary>
        /// <param name="periodeOderJahr">Perioden- oder Jahreswert.</param>
        /// <returns>Gültige Eigenwährung.</returns>
        public Waehrung GetEigenwaehrung(int periodeOderJahr)
        {
            this.InternalLoad();

            // Bei Perioden der Währungsverwaltung
            if (periodeOderJahr <= 0 && _jahrEuroumstellung > 0)
                return _waehrungEUR;

            // Example: with a conversion year of 2002, any value that maps to 2001 gives the
            // company currency and any value mapping to 2002 or later gives the euro. With a
            // conversion year of 0 the company currency is always returned.
            return (PeriodenWert.ToJahr(periodeOderJahr) < _jahrEuroumstellung || _jahrEuroumstellung == 0)
                ? _waehrungMandant
                : _waehrungEUR;
        }

        /// <summary>
        /// Liefert die zur gültigen Eigenwährung einer angegebenen Periode oder eines Jahres komplementäre Währung.
        /// </summary>
        /// <param name="periodeOderJahr">Perioden- oder Jahreswert.</param>
        /// <returns>Komplementäre Währung oder null</returns>
        public Waehrung GetEigenwaehrungKomplementaer(int periodeOderJahr)
        {
            this.InternalLoad();

            // Währungsverwaltung
            if (_jahrEuroumstellung > 0)
            {
                // Bei Perioden der Währungsverwaltung
                return (PeriodenWert.ToJahr(periodeOderJahr) < _jahrEuroumstellung && periodeOderJahr > 0)
                    ? _waehrungEUR
                    : _waehrungMandant;
            }
            else
            {
                // Without a conversion year, the euro is the complement only if the home currency
                // is euro-compatible at its own join period. Otherwise the result is null.
                var wkz = this.GetEigenwaehrung(periodeOderJahr);
                return (wkz.IsEURCompatible(wkz.Beitritt) ? _waehrungEUR : null);
            }
        }

        /// <summary>
        /// Liefert das Jahr der EUER-Umstellung 
        /// </summary>
        public short JahrEuroumstellung
        {
            get
            {
                this.InternalLoad();

                return _jahrEuroumstellung;
            }
        }

        /// <summary>
        /// Prüft, ob die angegebene Fremdwährung im Kontext der angegebenen Periode zulässig ist.
        /// </summary>
        /// <param name="wkz">Fremdwährung.</param>
        /// <param name="periodeOderJahr">Perioden- oder Jahreswert.</param>
        /// <returns>Prädikat.</returns>
        public bool IsFremdwaehrung(string wkz, int periodeOderJahr)
        {
            // The same empty or "*" rule as in GetWaehrung, so these codes never count as foreign.
            if (string.IsNullOrEmpty(wkz) || // Technisch eine Stornierung, bitte nicht ändern
                wkz == "*")
                return false;

            if (StringHelper.EqualsIgnCase(wkz, this.GetEigenwaehrung(periodeOderJahr).Wkz))
                return false;

            return true;
        }

        /// <summary>
        /// Prüft, ob die angegebene Währung im Kontext der angegebenen Periode als Eigenwährung gültig ist.
        /// </summary>
        /// <param name="wkz">Fremdwährung.</param>
        /// <param name="periodeOderJahr">Perioden- oder Jahreswert.</param>
        /// <returns>Prädikat.</returns>
        public bool IsEigenwaehrung(string wkz, int periodeOderJahr)
        {
            // A currency that is not foreign is its own home currency.
            if (!this.IsFremdwaehrung(wkz, periodeOderJahr))
                return true;

            // The euro counts as a home currency when the current home currency is euro-compatible
            // in the given period.
            if (StringHelper.EqualsIgnCase(wkz, CommonConstants.WaehrungskennzeichenEUR))
                return this.GetEigenwaehrung(periodeOderJahr).IsEURCompatible(periodeOderJahr);

            // Any other currency counts only when the home currency is the euro and the code
            // matches its complement. Otherwise a null complement would fail on .Wkz, so the IsEUR
            // check must stay first.
            return this.GetEigenwaehrung(periodeOderJahr).IsEUR
                && StringHelper.EqualsIgnCase(this.GetEigenwaehrungKomplementaer(periodeOderJahr).Wkz, wkz);
        }

        /// <summary>
        /// Rechnet einen Betrag in die gültige Eigenwährung im Kontext der angegebenen Periode um.
        /// </summary>
        /// <param name="betrag">Betrag.</param>
        /// <param name="vonWaehrung">Ausgangswährung.</param>
        /// <param name="rate">Tageskurs, wenn kein Zwangskurs der Ausgangswährung / vonWaehrung zur gültigen Fremdwärhung /bzw. nicht gilt.</param>
        /// <param name="periode">Periode des Tageskurses.</param>
        /// <returns>Betrag in Eigenwährung.</returns>
        public decimal ConvertToEigenwaehrung(decimal betrag, Waehrung vonWaehrung, double rate, int periode)
        {
            // Both steps pass the same period, so the home currency used for the conversion
            // matches the period of the daily rate.
            var eigenwaehrung = this.GetEigenwaehrung(periode);

            // 1a. Umrechnung zur Eigenwaehrung (Umrechnung originäre EUER-Kurse)
            decimal bcEUER = eigenwaehrung.CalculateBetrag(_mandantId, periode, betrag, rate, vonWaehrung);

            // 1b. Nachkommstellen auf EUR-Stellen korrigieren
            return this.GetEigenwaehrung(0).CalculateBetrag(_mandantId, 0, bcEUER, 0, eigenwaehrung);
        }

        /// <summary>
        /// Rechnet einen Betrag in die gültige Eigenwährung im Kontext der angegebenen Periode um.
        /// </summary>
        /// <param name="betrag">Betrag.</param>
        /// <param name="vonWaehrung">Ausgangswährung.</param>
        /// <returns>Betrag in Eigenwährung.</returns>
        public decimal ConvertToEigenwaehrung(decimal betrag, Waehrung vonWaehrung)
        {
            // Rate 0 and period 0 mean "no daily rate, current period", so only fixed rates or
            // reference rates are used.
            return this.ConvertToEigenwaehrung(betrag, vonWaehrung, 0, 0);
        }

        /// <summary>
        /// Rechnet einen Betrag in die angegebene 
        /// Fremdwährung im Kontext der angegebenen Periode unter Verwendung des Tageskurses um.
        /// </summary>
        /// <param name="betragInEigenwaehrung">Betrag in einer Eigenwährung.</param>
        /// <param name="fremdWaehrung">Fremdwährung.</param>
        /// <param name="rate">Tageskurs, wenn kein Zwangskurs der Ausgangswährung / vonWaehrung zur gültigen Fremdwärhung /bzw. nicht gilt.</param>
        /// <param name="periode">Periode des Tageskurses.</param>
        /// <returns>Betrag in Fremdwährung.</returns>
        public decimal ConvertToFremdwaehrung(decimal betragInEigenwaehrung, Waehrung fremdWaehrung, double rate, int periode)
        {
            if (fremdWaehrung == null) throw new ArgumentNullException("fremdWaehrung");

            // With no daily rate the amount is converted directly at period 0. The period argument
            // is ignored in that case.
            if (rate == 0)
                return fremdWaehrung.CalculateBetrag(_mandantId, 0, betragInEigenwaehrung);

            Waehrung zielwaehrung;
            decimal bcZIEL;

            // The foreign currency names the currency its daily rate refers to for this period.
            // The amount is first converted into that currency and then from there with the rate.
            zielwaehrung = this.GetWaehrung(fremdWaehrung.GetWkzRate(periode));

            bcZIEL = zielwaehrung.CalculateBetrag(_mandantId, 0, betragInEigenwaehrung);
            return fremdWaehrung.CalculateBetrag(_mandantId, periode, bcZIEL, rate, zielwaehrung);
        }

        /// <summary>
        /// Rechnet einen Betrag in die angegebene 
        /// Fremdwährung im Kontext der angegebenen Periode unter Verwendung des Tageskurses um.
        /// </summary>
        /// <param name="betragInEigenwaehrung">Betrag in einer Eigenwährung.</param>
        /// <param name="fremdWaehrung">Fremdwährung.</param>
        /// <returns>Betrag in Fremdwährung.</returns>
        public decimal ConvertToFremdwaehrung(decimal betragInEigenwaehrung, Waehrung fremdWaehrung)
        {
            return this.ConvertToFremdwaehrung(betragInEigenwaehrung, fremdWaehrung, 0, 0);
        }

        /// <summary>
        /// Erzeugt eine Wechselkurs-Behandlungsinstanz.
        /// </summary>
        /// <param name="wkz1">Ausgangswährung.</param>
        /// <param name="wkz2">Zielwährung.</param>
        /// <param name="periode">Periode des Tageskurses.</param>
        /// <param name="rate">Tageskurs.</param>
        /// <returns>Wechselkurs-Behandlungsinstanz.</returns>
        public WaehrungUmrechnung CreateUmrechnung(string wkz1, string wkz2, int periode, double rate)
        {
            // The same code on both sides, ignoring case, gives an instance without currencies.
            // Its Calculate then passes amounts through unchanged.
            if (!StringHelper.EqualsIgnCase(wkz1, wkz2))
                return new WaehrungUmrechnung(this.GetWaehrung(wkz1), this.GetWaehrung(wkz2), _mandantId, periode, rate);
            else
                return new WaehrungUmrechnung();
        }

        /// <summary>
        /// Erzeugt eine Wechselkurs-Behandlungsinstanz ohne Tageskurs.
        /// </summary>
        /// <param name="wkz1">Ausgangswährung.</param>
        /// <param name="wkz2">Zielwährung.</param>
        /// <param name="periode">Periode des Tageskurses.</param>
        /// <returns>Wechselkurs-Behandlungsinstanz.</returns>
        public WaehrungUmrechnung CreateUmrechnung(string wkz1, string wkz2, int periode)
        {
            return this.CreateUmrechnung(wkz1, wkz2, periode, 0);
        }

        /// <summary>
        /// Prüft die Waehrungstabelle,
        /// liefert true, wenn keine Warnungen vorhanden sind,
        /// liefert false und eine Warnmeldung, wenn nicht zu jeder Währung eine eindeutige EUR-Bindung angegeben ist,
        /// d.h. jede Währung genau einem (Eigen-)Bezug oder einem Bedingten Zwangskurs zugeordnet ist.
        /// </summary>
        /// <returns>Wahr, wenn keine Warnungen vorhanden sind</returns>
        public bool Validate(ref string messageWarning)
        {
            Waehrung zeileCheck;

            // Cleared first, so the caller sees an empty text whenever the result is true.
            messageWarning = string.Empty;

            string euroFehlendeKurseMessage = string.Empty;
            string euroFalscheKurseMessage = string.Empty;

            // Beitritte zum Euro / Eurokurse prüfen
            string[]
                fileuros = { 
                    "BEF", "DEM", "ESP",
                    "FRF", "IEP", "ITL", 
                    "LUF", "NLG", "ATS", 
                    "PTE", "FIM", "GRD", 
                    "SIT", "MTL", "CYP"
                };
            double[]
                fileurosCheck = {
                    40.3399, 1.95583, 166.386,
                    6.55957, 0.787564, 1936.27,
                    40.3399, 2.20371, 13.7603,
                    200.482, 5.94573, 340.75,
                    239.64, 0.4293, 0.585274
                };

            // Currencies from this list that are not in the table are skipped without a warning.
            for (int i = 0; i < 15; i++)
            {
                if (_waehrungen.Contains(fileuros[i]))
                {
                    zeileCheck = _waehrungen[fileuros[i]];

                    // A join of 0 comes from a missing or invalid Beitrittsdatum during the load.
                    // A currency with no join is not checked for its rate.
                    if (zeileCheck.Beitritt == 0) // Beitritt fehlt
                    {
                        if (euroFehlendeKurseMessage.Length > 0)
                            euroFehlendeKurseMessage += Environment.NewLine;
                        euroFehlendeKurseMessage += "   " + zeileCheck.Wkz;
                    }
                    else if (Mathematic.Round(zeileCheck.Umrechnung - fileurosCheck[i], 6) != 0) // falscher Beitrittskurs
                    {
                        if (euroFalscheKurseMessage.Length > 0)
                            euroFalscheKurseMessage += Environment.NewLine;
                        // The invariant culture keeps the decimal point stable in the warning,
                        // whatever the user's locale.
                        euroFalscheKurseMessage += "   " + zeileCheck.Wkz + "   " + zeileCheck.Umrechnung.ToString(System.Globalization.CultureInfo.InvariantCulture);
                    }
                }
            }

            if ((euroFehlendeKurseMessage.Length > 0) || (euroFalscheKurseMessage.Length > 0))
            {
                // The resource text contains the placeholders $1 and $2. Each is replaced by its
                // section or removed when that section is empty.
                messageWarning = Properties.Resources.WaehrungKurseError;
                if (euroFehlendeKurseMessage.Length > 0)
                    messageWarning = StringHelper.ReplaceString(messageWarning, Properties.Resources.WaehrungEURKurseBeitrittNotFoundErrorFormat(euroFehlendeKurseMessage), @"$1");
                else
                    messageWarning = StringHelper.ReplaceString(messageWarning, string.Empty, @"$1");

                if (euroFalscheKurseMessage.Length > 0)
                    messageWarning = StringHelper.ReplaceString(messageWarning, Properties.Resources.WaehrungEURKurseNotFoundErrorFormat(euroFalscheKurseMessage), @"$2");
                else
                    messageWarning = StringHelper.ReplaceString(messageWarning, string.Empty, @"$2");

                return false;
            }

            return true;
        }
        #endregion
    }
}
