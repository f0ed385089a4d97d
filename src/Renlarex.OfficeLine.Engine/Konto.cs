/*
 * Loads one account of a client (Mandant) from the database into a mutable object, computes its
 * year-to-date balances and a formatted balance text, and derives sibling accounts for revenue
 * codes from a number template. The constructor stores the services and then calls Read. Read
 * picks a Fill method by account type, and that method sets IsValid, which most later calls check
 * first. EvaluateSaldoInternal sums the turnover table from the first period of the year up to a
 * given period, optionally per journal or per evaluation circle. Clone(short) builds an account
 * number from Template, reads that account, creates it by copying this ledger row where the
 * settings allow, and caches each result per code. GetWkz and IsFremdwaehrung decide the currency
 * from the account's own code, the client currency and the euro changeover year.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using Renlarex.Core.Tools;
using Renlarex.Licensing.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// This class represents an account either Debitoren or Kreditoren or Sachkonto
    /// </summary>
    public class Konto : ICloneable
    {
        /// <summary>
        /// Balance format with a thousands separator and two decimals; under an English culture
        /// 1234.5 is shown as "1,234.50".
        /// </summary>
        private const string SaldoFormatstring = "{0:#,##0.00}";
        private readonly ApplicationInfoService _applicationInfoService;
        private readonly PropertyManager _propertyService;
        private readonly WaehrungsManager _waehrungsService;
        private readonly PeriodenManager _periodenService;
        private readonly BuchungskreisManager _buchungskreiseService;

        private readonly MainDevice _device;
        /// <summary>
        /// Client id used as the Mandant filter in the read, balance, currency and clone queries;
        /// ReadAkz(Mandant) can query with another client instead.
        /// </summary>
        private readonly short _mandantID;

        /// <summary>
        /// Checked for the AZV option before the Akz flag is read from a ledger row.
        /// </summary>
        private ILicense _currentLicense;

        private string _kto;
        /// <summary>
        /// Type code compared against KontoTypEnum values; it selects the Fill method, the Preset
        /// letters and whether balances are evaluated at all.
        /// </summary>
        private short _typ;
        private string _land = string.Empty;

        /// <summary>
        /// Defaults to "*" in the constructor and is overwritten only by FillFromSachkonto.
        /// </summary>
        private string _art;
        private string _gruppe;

        private short _sammelKto;
        /// <summary>
        /// Set to -1 for Kontokorrent accounts, and for Anlage accounts whose stored value is null.
        /// </summary>
        private short _sammelKto1;

        private short _besteuerung;

        private bool _teilnahmeKostenrechnung;

        private short _steuercode;
        private short _steuerklasse;

        private string _kstStelle = string.Empty;
        private string _kstTraeger = string.Empty;
        private string _bezeichnung = string.Empty;

        /// <summary>
        /// Last bookable period as an int period value; 0 when the source column is null.
        /// </summary>
        private int _bebuchbarBisPeriode;
        private bool _isBilanzkonto;
        private bool _vorzeichentausch;
        private bool _isEinmalkto;
        private int _attrib;

        private bool _isAKZ;

        private string _zahlungskonditionSchluessel = string.Empty;
        private string _inkassoart = string.Empty;
        private string _nettobedingung = string.Empty;
        private string _skontobedingung1 = string.Empty;
        private string _skontobedingung2 = string.Empty;
        private decimal _skontoprozent1;
        private decimal _skontoprozent2;
        private decimal _kreditlimit;

        private string _vertreter = string.Empty;
        private int _adresse;

        /// <summary>
        /// The six balance fields are zeroed and then filled by each EvaluateSaldoInternal call;
        /// the SollFW property reads and writes _sollRW.
        /// </summary>
        private decimal _sollEW;
        private decimal _sollRW;
        private decimal _habenEW;
        private decimal _habenFW;
        private decimal _vortragEW;
        private decimal _vortragFW;

        private bool _isValid;

        /// <summary>
        /// Account number pattern whose runs of "x" are replaced by the digits of a revenue code in
        /// Clone(short).
        /// </summary>
        private string _template = string.Empty;
        private short _festkonto;
        private short _festkontoSteuercode;
        private DateTime _festkontoGueltigAb;
        private short _erloescode;

        /// <summary>
        /// Own currency of the account; empty or "*" means GetWkz falls back to the client currency
        /// or EUR, depending on the year.
        /// </summary>
        private string _wkzIntern = string.Empty;

        /// <summary>
        /// Euro changeover year taken from the currency service; 0 means there is no changeover, so
        /// the client currency always applies.
        /// </summary>
        private short _euroumstellung;
        /// <summary>
        /// Text such as "EUR 75.00" written by EvaluateSaldoInternal; SaldoInfo only exposes it.
        /// </summary>
        private string _saldoInfo = string.Empty;

        /// <summary>
        /// Accounts already derived by Clone(short), keyed by revenue code; the dictionary is
        /// created on first use and entries are only added.
        /// </summary>
        private Dictionary<short, Konto> _kontenCache;
        /// <summary>
        /// Client currency captured once at construction, so later changes in the currency service
        /// are not seen by this instance.
        /// </summary>
        private string _wkzMan = string.Empty;

        /// <summary>
        /// Journals this ledger account is blocked for; rebuilt on each successful
        /// FillFromSachkonto.
        /// </summary>
        private readonly List<short> _gesperrteJournale = new List<short>();

        /// <summary>
        /// Stores the services, sets defaults (Art and Gruppe "*", Besteuerung 1, Steuercode -1)
        /// and captures the currency context. It then loads the account, so IsValid tells the
        /// caller whether it was found. The wkz argument only matters for Debitoren and Kreditoren,
        /// where a non-empty value replaces the stored currency.
        /// </summary>
        internal Konto(MainDevice device, short mandantID, ApplicationInfoService applicationInfoService, WaehrungsManager waehrungsService, PropertyManager propertyService, PeriodenManager periodenService, BuchungskreisManager buchungskreiseService, string kontoNummer, short kontoTyp, string wkz, ILicense currentLicense)
        {
            _device = device;
            _mandantID = mandantID;
            _applicationInfoService = applicationInfoService;
            _waehrungsService = waehrungsService;
            _propertyService = propertyService;
            _periodenService = periodenService;
            _buchungskreiseService = buchungskreiseService;
            _currentLicense = currentLicense;
            _kto = kontoNummer;
            _typ = kontoTyp;

            _art = "*";
            _gruppe = "*";

            _besteuerung = 1;

            _steuercode = -1;

            _wkzIntern = string.Empty;
            // Dereferences the currency service directly, so a null waehrungsService throws here.
            _wkzMan = waehrungsService.WaehrungMandant.Wkz;

            _euroumstellung = waehrungsService.JahrEuroumstellung;

            // Runs last because the Fill methods use _typ, _kto, _mandantID and the services
            // assigned above.
            Read(wkz);
        }

        /// <summary>
        /// Used by Clone(); it assigns no device or services, so the copy holds only what Clone()
        /// sets on it.
        /// </summary>
        private Konto()
        {
        }


        /// <summary>
        /// Kontonummer
        /// </summary>
        public string Kontonummer
        {
            get { return _kto; }
            set { _kto = value; }
        }

        /// <summary>
        /// Kontotyp (1=Debitoren, 2=Kreditoren, 3=Sachkonto, 4=Kostenstelle, 5=Kostentraeger, 6= Anlage) + 7. Sachkonto "Diverse" , 8. Kostenstelle "Diverse" , 9 = SK Erfolgskonto 
        /// </summary>
        public short Typ
        {
            get { return _typ; }
            set { _typ = value; }
        }

        /// <summary>
        /// Kontenart
        /// </summary>
        public string Art
        {
            get { return _art; }
            set { _art = value; }
        }


        /// <summary>
        /// Kontengruppe
        /// </summary>
        public string Gruppe
        {
            get { return _gruppe; }
            set { _gruppe = value; }
        }

        /// <summary>
        /// Kreditoren-,Debitorensammelkonto oder Anlagensammelkonto
        /// </summary>
        public short SammelKonto
        {
            get { return _sammelKto; }
            set { _sammelKto = value; }
        }

        /// <summary>
        /// Nur für Anlagenkonten: zweite Reportenverwaltung
        /// </summary>
        public short SammelKonto1
        {
            get { return _sammelKto1; }
            set { _sammelKto1 = value; }
        }


        /// <summary>
        /// Art der  Besteuerung für Kreditoren/Debitoren 
        /// </summary>
        public short Besteuerung
        {
            get { return _besteuerung; }
            set { _besteuerung = value; }
        }

        /// <summary>
        /// Land des Kunden
        /// </summary>
        public string Land
        {
            get { return _land; }
            set { _land = value; }
        }

        /// <summary>
        /// Steuerklasse für Sachkonten (wird bebucht wenn das Steuerkennzeichen übergeben wurde
        /// </summary>
        public short Steuerklasse
        {
            get { return _steuerklasse; }
            set { _steuerklasse = value; }
        }

        /// <summary>
        /// Steuerkennzeichen für Sachkonten
        /// </summary>
        public short Steuercode
        {
            get { return _steuercode; }
            set { _steuercode = value; }
        }

        /// <summary>
        /// Kostenrechnung ist aktiv
        /// </summary>
        public bool TeilnahmeKostenrechnung
        {
            get { return _teilnahmeKostenrechnung; }
            set { _teilnahmeKostenrechnung = value; }
        }

        /// <summary>
        /// Kostenstelle
        /// </summary>
        public string Kostenstelle
        {
            get { return _kstStelle; }
            set { _kstStelle = value; }
        }

        /// <summary>
        /// Kostenträger
        /// </summary>
        public string Kostentraeger
        {
            get { return _kstTraeger; }
            set { _kstTraeger = value; }
        }

        /// <summary>
        /// Bezeichnung des Kontos
        /// </summary>
        public string Bezeichnung
        {
            get { return _bezeichnung; }
            set { _bezeichnung = value; }
        }

        /// <summary>
        /// Benutzersperre 
        /// </summary>
        public int BebuchbarBisPeriode
        {
            get { return _bebuchbarBisPeriode; }
            set { _bebuchbarBisPeriode = value; }
        }

        /// <summary>
        /// Saldo-Vortrag
        /// </summary>
        public bool IsBilanzkonto
        {
            get { return _isBilanzkonto; }
            set { _isBilanzkonto = value; }
        }

        /// <summary>
        /// Vorzeichentausch
        /// </summary>
        public bool Vorzeichentausch
        {
            get { return _vorzeichentausch; }
            set { _vorzeichentausch = value; }
        }

        /// <summary>
        /// Einmalkonto Flag
        /// </summary>
        public bool IsEinmalkonto
        {
            get { return _isEinmalkto; }
            set { _isEinmalkto = value; }
        }

        /// <summary>
        /// Attribute 
        /// </summary>
        public int Attribute
        {
            get { return _attrib; }
            set { _attrib = value; }
        }

        /// <summary>
        /// AKZ Kontoflag 
        /// </summary>
        public bool IsAkz
        {
            get { return _isAKZ; }
            set { _isAKZ = value; }
        }

        /// <summary>
        /// Zahlungskondition 
        /// </summary>
        public string ZahlungskonditionSchluessel
        {
            get { return _zahlungskonditionSchluessel; }
            set { _zahlungskonditionSchluessel = value; }
        }

        /// <summary>
        /// Inkassoart
        /// </summary>
        public string Inkassoart
        {
            get { return _inkassoart; }
            set { _inkassoart = value; }
        }

        /// <summary>
        /// netto Bedingung
        /// </summary>
        public string Nettobedingung
        {
            get { return _nettobedingung; }
            set { _nettobedingung = value; }
        }

        /// <summary>
        /// Skontobedingung 1
        /// </summary>
        public string Skontobedingung1
        {
            get { return _skontobedingung1; }
            set { _skontobedingung1 = value; }
        }

        /// <summary>
        /// Skontobedingung 2
        /// </summary>
        public string Skontobedingung2
        {
            get { return _skontobedingung2; }
            set { _skontobedingung2 = value; }
        }

        /// <summary>
        /// Skontoprozent 1
        /// </summary>
        public decimal Skontoprozent1
        {
            get { return _skontoprozent1; }
            set { _skontoprozent1 = value; }
        }

        /// <summary>
        /// Skontoprozent 2
        /// </summary>
        public decimal Skontoprozent2
        {
            get { return _skontoprozent2; }
            set { _skontoprozent2 = value; }
        }

        /// <summary>
        /// Kreditlimit
        /// </summary>
        public decimal Kreditlimit
        {
            get { return _kreditlimit; }
            set { _kreditlimit = value; }
        }

        /// <summary>
        /// Vertreternummer 
        /// </summary>
        public string Vertreter
        {
            get { return _vertreter; }
            set { _vertreter = value; }
        }

        /// <summary>
        /// Adressnummer
        /// </summary>
        public int Adresse
        {
            get { return _adresse; }
            set { _adresse = value; }
        }

        /// <summary>
        /// Sollsumme
        /// </summary>
        public decimal SollEW
        {
            get { return _sollEW; }
            set { _sollEW = value; }
        }

        /// <summary>
        /// Soll summe in Fremdwährung
        /// </summary>
        public decimal SollFW
        {
            get { return _sollRW; }
            set { _sollRW = value; }
        }

        /// <summary>
        /// Habe in BasisWährung
        /// </summary>
        public decimal HabenEW
        {
            get { return _habenEW; }
            set { _habenEW = value; }
        }

        /// <summary>
        /// Haben in Fremdwährung
        /// </summary>
        public decimal HabenFW
        {
            get { return _habenFW; }
            set { _habenFW = value; }
        }

        /// <summary>
        /// Vortrag basis Währung
        /// </summary>
        public decimal VortragEW
        {
            get { return _vortragEW; }
            set { _vortragEW = value; }
        }

        /// <summary>
        /// Vortrag Fremdwährung
        /// </summary>
        public decimal VortragFW
        {
            get { return _vortragFW; }
            set { _vortragFW = value; }
        }

        /// <summary>
        /// ist gültig 
        /// </summary>
        public bool IsValid
        {
            get { return _isValid; }
            set { _isValid = value; }
        }

        /// <summary>
        /// speichert den Wert des Festkontokennzeichens
        /// </summary>
        public short Festkonto
        {
            get { return _festkonto; }
            set { _festkonto = value; }
        }

        /// <summary>
        /// speichert den Wert vonm Steuercode der die Gegenkonto Konstellation beschreibt
        /// </summary>
        public short FestkontoSteuercode
        {
            get { return _festkontoSteuercode; }
            set { _festkontoSteuercode = value; }
        }

        /// <summary>
        /// stores the date from where on the account is valid
        /// </summary>
        public DateTime FestkontoGueltigAb
        {
            get { return _festkontoGueltigAb; }
            set { _festkontoGueltigAb = value; }
        }


        /// <summary>
        /// Erloescode
        /// </summary>
        public short Erloescode
        {
            get { return _erloescode; }
            set { _erloescode = value; }
        }

        /// <summary>
        /// Saldoinfo
        /// </summary>
        public string SaldoInfo
        {
            get { return _saldoInfo; }
        }

        /// <summary>
        /// Preset value of the Account
        /// </summary>
        public string Preset
        {
            // Maps the type to a short prefix. Sachkonto and Erfolgskonto both give "S", the two
            // Divers types give two letters, and an unmapped type gives an empty string.
            get
            {
                if (_typ == (short)KontoTypEnum.Debitoren)
                    return "D";
                if (_typ == (short)KontoTypEnum.Kreditoren)
                    return "K";
                if (_typ == (short)KontoTypEnum.Sachkonto)
                    return "S";
                if (_typ == (short)KontoTypEnum.Kostenstelle)
                    return "T";
                if (_typ == (short)KontoTypEnum.Kostentraeger)
                    return "R";
                if (_typ == (short)KontoTypEnum.Erfolgskonto)
                    return "S";
                if (_typ == (short)KontoTypEnum.Anlage)
                    return "I";
                if (_typ == (short)KontoTypEnum.SachkontoDivers)
                    return "AS";
                if (_typ == (short)KontoTypEnum.KostenstelleDivers)
                    return "AT";
                return string.Empty;
            }
        }

        /// <summary>
        /// Template
        /// </summary>
        internal string Template
        {
            get { return _template; }
            set { _template = value; }
        }

        /// <summary>
        /// Buchungswährung des Kontos
        /// </summary>
        public string WkzIntern
        {
            get { return _wkzIntern; }
            set { _wkzIntern = value; }
        }

        /// <summary>
        /// Wkz abhängig von Periode oder Jahr
        /// </summary>
        public string GetWkz(int periodeOderJahr)
        {
            // Without an own currency the choice is made by year. With changeover year E, a period
            // in a year before E yields the client currency and a year from E on yields EUR. When
            // E is 0, the client currency is always returned.
            if (String.IsNullOrEmpty(_wkzIntern) || _wkzIntern == "*")
            {
                // A zero or negative argument returns EUR whenever a changeover year exists,
                // without converting the argument to a year.
                if (periodeOderJahr <= 0 && _euroumstellung > 0)
                {
                    return CommonConstants.WaehrungskennzeichenEUR;
                }

                if (PeriodenWert.ToJahr(periodeOderJahr) < _euroumstellung || _euroumstellung == 0)
                    return _wkzMan;
                else
                    return CommonConstants.WaehrungskennzeichenEUR;
            }
            // An explicit account currency is returned unchanged for every period.
            return _wkzIntern;
        }

        /// <summary>
        /// Fremdwährung?
        /// </summary>
        public bool IsFremdwaehrung(int periodeOderJahr)
        {
            // An account without its own currency is never treated as foreign-currency.
            if (String.IsNullOrEmpty(_wkzIntern) || _wkzIntern == "*")
                return false;

            // Compares, ignoring case, against the currency valid in that year. With changeover 0
            // and client currency "CHF", an account in "USD" is foreign and one in "chf" is not.
            if (PeriodenWert.ToJahr(periodeOderJahr) < _euroumstellung || _euroumstellung == 0)
                return !StringHelper.EqualsIgnCase(_wkzIntern, _wkzMan);
            else
                return !StringHelper.EqualsIgnCase(_wkzIntern, CommonConstants.WaehrungskennzeichenEUR);
        }

        /// <summary>
        /// Only the Sachkonto type can be blocked. An account read as Erfolgskonto returns false
        /// here, even though FillFromSachkonto also fills the list for it.
        /// </summary>
        public bool IsGesperrtFuerJournal(short journal)
        {
            return _typ == (short)KontoTypEnum.Sachkonto && _gesperrteJournale.Contains(journal);
        }

        /// <summary>
        /// The two Divers types are built without database access: they get a fixed number, a
        /// resource description and IsValid true, and their Kontonummer is replaced. For other
        /// types an empty number makes the account invalid. A type with no matching branch runs no
        /// Fill method, so IsValid keeps its previous value (false on a new object).
        /// </summary>
        public bool Read(string wkz)
        {
            if (_typ == (short)KontoTypEnum.SachkontoDivers)
            {
                _kto = "S DIV";
                _bezeichnung = Properties.Resources.DiverseSachkonten;
                _isValid = true;
                return true;
            }

            if (_typ == (short)KontoTypEnum.KostenstelleDivers)
            {
                _kto = "T DIV";
                _bezeichnung = Properties.Resources.DiverseKostenstellen;
                _isValid = true;
                // Diverse cost centres always take part in cost accounting.
                _teilnahmeKostenrechnung = true;
                return true;
            }

            if (string.IsNullOrEmpty(_kto))
            {
                _isValid = false;
                return false;
            }

            // Only this branch uses the wkz argument.
            if (_typ == (short)KontoTypEnum.Debitoren || _typ == (short)KontoTypEnum.Kreditoren)
            {
                FillFromKontokorrent(wkz);
            }
            else if (_typ == (short)KontoTypEnum.Sachkonto || _typ == (short)KontoTypEnum.Erfolgskonto)
            {
                FillFromSachkonto();
            }
            else if (_typ == (short)KontoTypEnum.Kostenstelle || _typ == (short)KontoTypEnum.Kostentraeger)
            {
                FillFromKostenstelle();
            }
            else if (_typ == (short)KontoTypEnum.Anlage)
            {
                FillFromAnlage();
            }

            return IsValid;
        }

        /// <summary>
        /// Passing null makes a Kontokorrent account keep its stored currency.
        /// </summary>
        public bool Read()
        {
            return Read(null);
        }

        /// <summary>
        /// Queries by client, the letter "K" or "D" and the number, and takes the first row if
        /// several match. When no row matches, only IsValid is changed and the other fields keep
        /// their values.
        /// </summary>
        private void FillFromKontokorrent(string wkz)
        {
            var cmdParms = new QueryParameterList();
            cmdParms.AddClauseParameter("Mandant", _mandantID);
            cmdParms.AddClauseParameter("KtoArt", _typ == (short)KontoTypEnum.Kreditoren ? "K" : "D");
            cmdParms.AddClauseParameter("Kto", Kontonummer);

            var items = _device.Entities.Kontokorrent.GetList(cmdParms);
            if (items.Count == 0)
            {
                IsValid = false;
                return;
            }

            var item = items[0];

            // A non-empty wkz argument replaces the stored currency, for example so that balances
            // are filtered by that currency later.
            WkzIntern = string.IsNullOrEmpty(wkz) ? item.WKz : wkz;
            SammelKonto = item.Sammelkto;
            SammelKonto1 = -1;
            // Kontokorrent accounts always carry their balance forward, and only Kreditoren swap
            // the sign.
            IsBilanzkonto = true;
            Vorzeichentausch = _typ == (short)KontoTypEnum.Kreditoren;

            Besteuerung = item.Besteuerung;
            // A missing EU country becomes "*".
            Land = string.IsNullOrEmpty(item.EULand) ? "*" : item.EULand;
            Bezeichnung = item.Matchcode;

            BebuchbarBisPeriode = (item.Bebuchbarkeit ?? 0);
            // A stored KtoTyp of 1 marks a single-use account; null counts as 0.
            IsEinmalkonto = (item.KtoTyp ?? 0) == 1;

            ZahlungskonditionSchluessel = item.Zahlungskond;
            Inkassoart = item.Inkassoart;
            Nettobedingung = item.Nettobedingung;
            Skontobedingung1 = item.Skontobedingung1;
            Skontobedingung2 = item.Skontobedingung2;
            Skontoprozent1 = (item.Skontoprozent1 ?? decimal.Zero);
            Skontoprozent2 = (item.Skontoprozent2 ?? decimal.Zero);
            Kreditlimit = (item.Kreditlimit ?? decimal.Zero);
            Vertreter = item.Vertreter;

            Kostenstelle = item.Kostenstelle;
            Kostentraeger = item.Kostentraeger;
            Adresse = (item.Adresse ?? 0);

            IsValid = true;
        }

        /// <summary>
        /// Both Kostenstelle and Kostentraeger types are looked up here, in the Kostenstellen
        /// entity by the KstStelle clause. The lookup parameters limit the read to Bezeichnung and
        /// Bebuchbarkeit.
        /// </summary>
        private void FillFromKostenstelle()
        {
            var cmdParms = new QueryParameterList();
            cmdParms.AddClauseParameter("Mandant", _mandantID);
            cmdParms.AddClauseParameter("KstStelle", Kontonummer);
            cmdParms.AddLookupParameter("Bezeichnung");
            cmdParms.AddLookupParameter("Bebuchbarkeit");

            var item = _device.Entities.Kostenstellen.GetItem(cmdParms);
            if (item == null)
            {
                IsValid = false;
                return;
            }

            Bezeichnung = item.Bezeichnung;
            BebuchbarBisPeriode = item.Bebuchbarkeit ?? 0;

            IsValid = true;
        }

        /// <summary>
        /// Reads the collective accounts, description and disposal date. The disposal date limits
        /// how far the asset stays bookable.
        /// </summary>
        private void FillFromAnlage()
        {
            var cmdParms = new QueryParameterList();
            cmdParms.AddClauseParameter("Mandant", _mandantID);
            cmdParms.AddClauseParameter("Anlage", Kontonummer);
            cmdParms.AddLookupParameter("Bezeichnung");
            cmdParms.AddLookupParameter("Sammelkto");
            cmdParms.AddLookupParameter("Sammelkto1");
            cmdParms.AddLookupParameter("Abgangsdatum");

            var item = _device.Entities.Anlagen.GetItem(cmdParms);
            if (item == null)
            {
                IsValid = false;
                return;
            }

            // Missing collective accounts become -1, matching the Kontokorrent convention for
            // SammelKonto1.
            SammelKonto = item.Sammelkto ?? -1;
            SammelKonto1 = item.Sammelkto1 ?? -1;
            Bezeichnung = item.Bezeichnung;
            // Assets get tax class 1 and always carry their balance forward.
            Steuerklasse = 1;
            IsBilanzkonto = true;

            // Only a present, valid disposal date sets a booking limit; otherwise
            // BebuchbarBisPeriode keeps its default of 0.
            if (item.Abgangsdatum != null && DateTimeHelper.IsValidDate(item.Abgangsdatum))
            {
                // d is the first date of the first period held by the period service.
                var d = _periodenService.Perioden.Periode2DateFirst(_periodenService.Perioden[0].PeriodenWert);
                // If the disposal lies before that date, booking is allowed up to period 13 of the
                // preceding year. For a first period in year Y, the limit becomes the period value
                // (Y-1, 13).
                if (item.Abgangsdatum != null && d > item.Abgangsdatum)
                {
                    var periodenWert = _periodenService.Perioden[0].PeriodenWert;
                    periodenWert = new PeriodenWert(periodenWert.Jahr - 1, 13);
                    BebuchbarBisPeriode = (int)periodenWert;
                }
                else
                {
                    if (item.Abgangsdatum != null)
                    {
                        // Otherwise the limit is the last period of the disposal year. For a
                        // disposal in year Y with 12 periods, it is the period value (Y, 12).
                        var pr = _periodenService.Perioden.Date2Periode(item.Abgangsdatum.Value);
                        var periodenWert = new PeriodenWert(pr.Jahr, _periodenService.Perioden.PeriodeCount(pr.Jahr));
                        BebuchbarBisPeriode = (int)periodenWert;
                    }
                }
            }

            IsValid = true;
        }

        /// <summary>
        /// One batch returns two result sets: the account joined to its kind (Kontenart matched
        /// against Kontengruppe), then its rows from the journal table. When the account row is
        /// missing, IsValid becomes false and the journal list keeps its old content.
        /// </summary>
        private void FillFromSachkonto()
        {
            const string cmdTxt = @"SELECT KHKSachkonten.Bezeichnung, KHKSachkontenarten.Kontenart, KHKSachkontenarten.Kostenrechnung, 
                KHKSachkontenarten.Vorzeichentausch, KHKSachkontenarten.Saldovortrag, KHKSachkontenarten.Attribut, KHKSachkontenarten.Kontengruppe, 
                KHKSachkonten.Steuerklasse, KHKSachkonten.Steuercode, KHKSachkonten.WKz, KHKSachkonten.Bebuchbarkeit, KHKSachkonten.Akz,
                KHKSachkonten.Kostenstelle, KHKSachkonten.Kostentraeger, KHKSachkonten.Teilnahme
                FROM KHKSachkonten INNER JOIN KHKSachkontenarten ON KHKSachkonten.Kontenart = KHKSachkontenarten.Kontengruppe                 
                WHERE KHKSachkonten.Mandant=@Mandant AND KHKSachkonten.SaKto=@Sachkonto
                ;SELECT Journal FROM KHKSachkontenJournale WHERE Mandant=@Mandant AND SaKto=@Sachkonto";

            IGenericCommand cmd = GenericCommand.CreateSqlStringCommand(_device, cmdTxt);
            cmd.AppendInParameter("Mandant", typeof(short), _mandantID);
            cmd.AppendInParameter("Sachkonto", typeof(string), Kontonummer);

            using (var rd = cmd.ExecuteReader())
            {
                if (rd.Read())
                {
                    Art = rd.GetString("Kontenart");
                    Gruppe = rd.GetString("Kontengruppe");
                    WkzIntern = rd.GetString("Wkz");
                    Steuerklasse = rd.GetInt16("Steuerklasse");
                    // A null tax code becomes -1, the same value the constructor uses.
                    Steuercode = rd.GetNullableInt16("Steuercode") ?? -1;
                    // A positive Saldovortrag makes the account a balance account.
                    IsBilanzkonto = rd.GetInt16("Saldovortrag") > 0;
                    Vorzeichentausch = rd.GetDBBoolean("Vorzeichentausch");

                    // A value of Aktiv uses the Kostenrechnung flag of the account kind; Inaktiv
                    // and any unknown value give false, and Immer gives true.
                    switch (rd.GetInt16("Teilnahme"))
                    {
                        case (short)KostenrechnungOptions.KostenrechnungAktiv:
                            TeilnahmeKostenrechnung = rd.GetDBBoolean("Kostenrechnung");
                            break;
                        case (short)KostenrechnungOptions.KostenrechnungInaktiv:
                            TeilnahmeKostenrechnung = false;
                            break;
                        case (short)KostenrechnungOptions.KostenrechnungImmer:
                            TeilnahmeKostenrechnung = true;
                            break;
                        default:
                            TeilnahmeKostenrechnung = false;
                            break;
                    }

                    Kostenstelle = rd.GetString("Kostenstelle");
                    Kostentraeger = rd.GetString("Kostentraeger");

                    Bezeichnung = rd.GetString("Bezeichnung");
                    BebuchbarBisPeriode = rd.GetInt32("Bebuchbarkeit");
                    Attribute = rd.GetInt32("Attribut");

                    // Without the AZV option, IsAkz is left as it was.
                    if (_currentLicense.OptionAvailable((int)LicenseOptionsRewe.AZV))
                        IsAkz = rd.GetDBBoolean("Akz");

                    // Cleared first so that reading the same object again does not pile up
                    // journals.
                    _gesperrteJournale.Clear();

                    if (rd.NextResult())
                    {
                        if (rd.HasRows)
                        {
                            while (rd.Read())
                            {
                                _gesperrteJournale.Add(rd.GetInt16("Journal"));
                            }
                            // With explicit rows, the non-leading booking circles are also added
                            // when more than one circle would remain unblocked. With 4 circles and
                            // 1 row, 4-1=3 is greater than 1, so they are added; with 3 rows, 1 is
                            // not, so they are not.
                            if (_buchungskreiseService.Count - _gesperrteJournale.Count > 1)
                            {
                                _gesperrteJournale.AddRange(_buchungskreiseService.GetListBuchungskreiseNichtFuehrend());
                            }
                        }
                        else
                        {
                            // With no rows, all non-leading booking circles are blocked as soon as
                            // there are at least two circles.
                            if (_buchungskreiseService.Count > 1)
                                _gesperrteJournale.AddRange(_buchungskreiseService.GetListBuchungskreiseNichtFuehrend());
                        }
                    }

                    IsValid = true;
                }
                else
                {
                    IsValid = false;
                }

            }
        }

        /// <summary>
        /// Journal 0 sums all journals and skips the booking-circle comparison.
        /// </summary>
        public void EvaluateSaldo(int periode)
        {
            EvaluateSaldoInternal(periode, 0);
        }

        /// <summary>
        /// Evaluates the saldos on base of the period
        /// </summary>
        /// <param name="periode"></param>
        public void EvaluateSaldo(int periode, short journal)
        {
            EvaluateSaldoInternal(periode, journal);
        }

        /// <summary>
        /// Zeroes the balances first, so an invalid or unsupported account reports 0. The balance
        /// is Soll minus Haben plus Vortrag, taken in foreign or base currency.
        /// </summary>
        private void EvaluateSaldoInternal(int periode, short journal)
        {
            decimal jvzSaldo;
            decimal buchungskreisSaldo = decimal.Zero;

            SollEW = decimal.Zero;
            SollFW = decimal.Zero;
            HabenEW = decimal.Zero;
            HabenFW = decimal.Zero;
            VortragEW = decimal.Zero;
            VortragFW = decimal.Zero;

            if (IsValid == false) return;
            // Erfolgskonto, cost centres, cost carriers and the Divers types get no balance query.
            if (_typ != (short)KontoTypEnum.Debitoren && _typ != (short)KontoTypEnum.Kreditoren && _typ != (short)KontoTypEnum.Anlage && _typ != (short)KontoTypEnum.Sachkonto)
            {
                return;
            }

            var sumQuery = "SELECT Convert(Money,Sum(SollEw)) As JvzSollEw, \r\n" +
                                    "Convert(Money,Sum(SollFw)) As JvzSollFw,\r\n" +
                                    "Convert(Money,Sum(HabenEw)) As JvzHabenEw, \r\n" +
                                    "Convert(Money,Sum(HabenFw)) As JvzHabenFw,\r\n" +
                                    "Convert(Money,Sum(SaldovortragEw)) As JvzVortragEw, \r\n" +
                                    "Convert(Money,Sum(SaldovortragFw)) As JvzVortragFw\r\n" +
                            "FROM KHKKontenumsatz";

            // A negative journal joins the evaluation circle's journals; -3 selects circle 3.
            if (journal < 0)
            {
                sumQuery += " INNER JOIN KHKAuswertungskreiseJournale Awk ON \r\n" +
                       "         Awk.Journal = KHKKontenumsatz.Journal AND\r\n" +
                       "         Awk.Auswertungskreis = " + ConversionHelper.ToString(Math.Abs(journal));
            }

            var baseCmd = new QueryStringBuilder(_device.QueryParameterFormatter, sumQuery);
            baseCmd.AppendAndEqualsClause(@"Mandant", _mandantID);
            baseCmd.AppendAndEqualsClause(@"KtoTyp", Typ);
            baseCmd.AppendAndEqualsClause(@"Kto", Kontonummer);
            // Planung 0 leaves planning rows out of the sums.
            baseCmd.AppendAndEqualsClause(@"Planung", 0);
            // Runs from the first period of the year up to the given one, so the sums are
            // cumulative for the year.
            baseCmd.AppendAndBetweenClause(@"Periode", ((PeriodenWert)periode).ErstePeriodeImJahr.Value, periode);
            // The currency filter applies only when the account has its own currency and is not of
            // type Sachkonto.
            baseCmd.AppendAndEqualsClause(@"Wkz", !string.IsNullOrEmpty(_wkzIntern) && !StringHelper.EqualsIgnCase(_wkzIntern, "*") && Typ != (short)KontoTypEnum.Sachkonto, _wkzIntern);

            // Saves the clause list before the journal filter, so the second query can reuse it
            // without the single-journal clause.
            baseCmd.SetBookmark("baseClause");

            baseCmd.AppendAndEqualsClause(@"Journal", journal > 0, journal);

            using (var rd = _device.GenericConnection.ExecuteReader(baseCmd.ToString()))
                if (rd.Read())
                {
                    // Read by position, matching the column order of the SELECT above.
                    SollEW = rd.GetDecimal(0);
                    SollFW = rd.GetDecimal(1);
                    HabenEW = rd.GetDecimal(2);
                    HabenFW = rd.GetDecimal(3);
                    VortragEW = rd.GetDecimal(4);
                    VortragFW = rd.GetDecimal(5);
                }


            // For Soll 100, Haben 30 and Vortrag 5 the balance is 75, and with GetWkz returning
            // EUR the text is "EUR 75.00". Foreign-currency accounts use the FW columns and their
            // own currency code.
            if (_waehrungsService.IsFremdwaehrung(_wkzIntern, periode))
            {
                jvzSaldo = SollFW - HabenFW + VortragFW;
                _saldoInfo = _wkzIntern + " " + string.Format(CultureInfo.CurrentCulture, SaldoFormatstring, jvzSaldo);
            }
            else
            {
                jvzSaldo = SollEW - HabenEW + VortragEW;
                _saldoInfo = GetWkz(periode) + " " + string.Format(CultureInfo.CurrentCulture, SaldoFormatstring, jvzSaldo);
            }

            // The second query runs only for a positive journal when there are at least two
            // booking circles.
            if (journal <= 0 || _buchungskreiseService.Count < 2)
                return;

            baseCmd.ResetToBookmark("baseClause");

            // Subquery over KHKGruppen rows of the Buchungskreise type with Mandant 0 and Tag
            // "-1"; its journal numbers limit the second sum.
            var sb1 = new QueryStringBuilder(_device.QueryParameterFormatter, "SELECT Gruppe FROM KHKGruppen");
            sb1.AppendAndEqualsClause("Typ", (int)KhkGruppen.KhkGruppenTypen.Buchungskreise);
            sb1.AppendAndEqualsClause("Mandant", 0);
            sb1.AppendAndEqualsClause("Tag", "-1");

            string journalClause = @"Journal IN (" + sb1 + ")";
            // When the chosen journal is not a leading circle, it is included next to those
            // journals.
            if (!_buchungskreiseService.IsBuchungskreisFuehrend(journal))
            {
                journalClause = "(" + journalClause + " OR Journal=" + journal.ToString(CultureInfo.InvariantCulture) + ")";
            }

            baseCmd.AppendAndClause(journalClause);
            

            using (var rd = _device.GenericConnection.ExecuteReader(baseCmd.ToString()))
                if (rd.Read())
                {
                    if (_waehrungsService.IsFremdwaehrung(_wkzIntern, periode))
                    {
                        buchungskreisSaldo = rd.GetDecimal("JvzSollFw") - rd.GetDecimal("JvzHabenFw") + rd.GetDecimal("JvzVortragFw");
                    }
                    else
                    {
                        buchungskreisSaldo = rd.GetDecimal("JvzSollEw") - rd.GetDecimal("JvzHabenEw") + rd.GetDecimal("JvzVortragEw");
                    }
                }

            // The booking-circle total is appended in parentheses only when it differs, for
            // example "EUR 75.00 (80.00)".
            if (jvzSaldo != buchungskreisSaldo)
                _saldoInfo += " (" + string.Format(CultureInfo.InvariantCulture, SaldoFormatstring, buchungskreisSaldo) + ")";

        }

        /// <summary>
        /// Rereads only the currency of a Sachkonto; if no row is found, the current value stays.
        /// </summary>
        public void RefreshWkz()
        {
            if (_typ != (short)KontoTypEnum.Sachkonto)
                return;

            var cmdParms = new QueryParameterList();
            cmdParms.AddClauseParameter("Mandant", _mandantID);
            cmdParms.AddClauseParameter("SaKto", Kontonummer);

            cmdParms.AddLookupParameter("WKz");

            var item = _device.Entities.Sachkonten.GetItem(cmdParms);
            if (item != null)
            {
                _wkzIntern = item.WKz;
            }
        }

        /// <summary>
        /// For a Sachkonto, resets IsAkz to false and sets it from the row only when the AZV option
        /// is licensed; other types are left unchanged.
        /// </summary>
        private void ReadAkzInternal(short mandantID, MainDevice device)
        {
            if (_typ != (short)KontoTypEnum.Sachkonto)
            {
                return;
            }

            IsAkz = false;

            if (_currentLicense.OptionAvailable((int)LicenseOptionsRewe.AZV))
            {
                var cmdParms = new QueryParameterList();
                cmdParms.AddClauseParameter("Mandant", mandantID);
                cmdParms.AddClauseParameter("SaKto", Kontonummer);
                cmdParms.AddLookupParameter("Akz");

                var item = device.Entities.Sachkonten.GetItem(cmdParms);
                if (item != null)
                {
                    IsAkz = item.Akz;
                }
            }
        }

        /// <summary>
        /// Reads the flag with the given client's id and device instead of the ones this object was
        /// built with, and throws when mandant is null.
        /// </summary>
        public void ReadAkz(Mandant mandant)
        {
            if (mandant == null) throw new ArgumentNullException("mandant");
            ReadAkzInternal(mandant.Id, mandant.MainDevice);
        }

        public void ReadAkz()
        {
            ReadAkzInternal(_mandantID, _device);
        }

        /// <summary>
        /// Copies the currency context, the license and the account data through the properties.
        /// The template, the per-code cache, the blocked journal list, the saldo text and the
        /// service references are not copied, so the copy has its defaults for those.
        /// </summary>
        public Konto Clone()
        {
            var klon = new Konto
             {
                 _wkzMan = _wkzMan,
                 _euroumstellung = _euroumstellung,
                 _currentLicense = _currentLicense,
                 Kontonummer = Kontonummer,
                 Typ = Typ,
                 Art = Art,
                 Gruppe = Gruppe,
                 WkzIntern = WkzIntern,
                 SammelKonto = SammelKonto,
                 SammelKonto1 = SammelKonto1,
                 Besteuerung = Besteuerung,
                 Land = Land,
                 Steuerklasse = Steuerklasse,
                 Steuercode = Steuercode,
                 TeilnahmeKostenrechnung = TeilnahmeKostenrechnung,
                 Kostenstelle = Kostenstelle,
                 Kostentraeger = Kostentraeger,
                 Bezeichnung = Bezeichnung,
                 BebuchbarBisPeriode = BebuchbarBisPeriode,
                 IsBilanzkonto = IsBilanzkonto,
                 Vorzeichentausch = Vorzeichentausch,
                 IsEinmalkonto = IsEinmalkonto,
                 Attribute = Attribute,
                 ZahlungskonditionSchluessel = ZahlungskonditionSchluessel,
                 Inkassoart = Inkassoart,
                 Nettobedingung = Nettobedingung,
                 Skontobedingung1 = Skontobedingung1,
                 Skontobedingung2 = Skontobedingung2,
                 Skontoprozent1 = Skontoprozent1,
                 Skontoprozent2 = Skontoprozent2,
                 Kreditlimit = Kreditlimit,
                 Vertreter = Vertreter,
                 Adresse = Adresse,
                 SollEW = SollEW,
                 SollFW = SollFW,
                 HabenEW = HabenEW,
                 HabenFW = HabenFW,
                 VortragEW = VortragEW,
                 VortragFW = VortragFW,
                 IsValid = IsValid,
                 Festkonto = Festkonto,
                 FestkontoSteuercode = FestkontoSteuercode,
                 FestkontoGueltigAb = FestkontoGueltigAb,
                 Erloescode = Erloescode
             };
            return klon;
        }

        /// <summary>
        /// liefert das zum Erlöscode passende Konto
        /// </summary>
        /// <param name="erloescode"></param>
        public Konto Clone(short erloescode)
        {
            #region vorbedingung
            // Nothing is derived when this account has no revenue code of its own or the argument
            // is not positive; the same instance is returned.
            if (Erloescode == 0 || erloescode <= 0)
            {
                return this;
            }

            if (!IsValid)
            {
                return this;
            }
            #endregion

            // A cached result is returned without touching the database.
            if (_kontenCache == null)
            {
                _kontenCache = new Dictionary<short, Konto>();
            }
            else if (_kontenCache.ContainsKey(erloescode))
            {
                return _kontenCache[erloescode];
            }

            // The code is padded to four digits, so 7 becomes "0007". Longer runs are replaced
            // first, so the template "4xxx" gives "4007" and "40xx" with 25 gives "4025". Codes
            // above 9999 keep only their last four digits.
            var code = string.Format(CultureInfo.InvariantCulture, "{0:0000}", erloescode);
            var clone = Template.Replace("xxxx", code.Right(4));
            clone = clone.Replace("xxx", code.Right(3));
            clone = clone.Replace("xx", code.Right(2));
            clone = clone.Replace("x", code.Right(1));

            // An empty wkz makes the derived account use its stored currency.
            var k = new Konto(_device, _mandantID, _applicationInfoService, _waehrungsService, _propertyService, _periodenService, _buchungskreiseService, clone, Typ, string.Empty, _currentLicense);

            // For the four fixed-account kinds below, a missing account is either created by
            // copying this row, when the matching property allows it, or reported through
            // FestkontoNotFoundException with its own number. For other kinds the invalid account
            // is cached and returned as it is.
            if (!k.IsValid)
            {
                if (Festkonto == (int)KontoType.SysUStErloese)
                {
                    if (_propertyService.PropertiesAllUsers.ErloeskontenAutomatischAnlegen)
                    {
                        k = CreateClone(clone, erloescode, "EC");
                    }
                    else
                    {
                        throw new FestkontoNotFoundException(1107, Properties.Resources.FestkontoErloeseNotFoundErrorFormat(erloescode, FestkontoSteuercode));
                    }
                }
                if (Festkonto == (int)KontoType.SysVStEinkauf)
                {
                    if (_propertyService.PropertiesAllUsers.EinkaufskontenAutomatischAnlegen)
                    {
                        k = CreateClone(clone, erloescode, "EC");
                    }
                    else
                    {
                        throw new FestkontoNotFoundException(1108, Properties.Resources.FestkontoEinkaufNotFoundErrorFormat(erloescode, FestkontoSteuercode));
                    }
                }
                if (Festkonto == (int)KontoType.SysWarenbestand)
                {
                    if (_propertyService.PropertiesAllUsers.WarenbestandskontenAutomatischAnlegen)
                    {
                        k = CreateClone(clone, erloescode, "WBC");
                    }
                    else
                    {
                        throw new FestkontoNotFoundException(1117, Properties.Resources.FestkontoWarenbestandNotFoundErrorFormat(erloescode, FestkontoSteuercode));
                    }
                }
                if (Festkonto == (int)KontoType.SysWareneinsatz)
                {
                    if (_propertyService.PropertiesAllUsers.WareneinsatzkontenAutomatischAnlegen)
                    {
                        k = CreateClone(clone, erloescode, "WEC");
                    }
                    else
                    {
                        throw new FestkontoNotFoundException(1118, Properties.Resources.FestkontoWareneinsatzNotFoundErrorFormat(erloescode, FestkontoSteuercode));
                    }
                }
            }

            // Invalid results are cached too, so the database is not asked again for the same
            // code.
            _kontenCache.Add(erloescode, k);

            return k;
        }

        /// <summary>
        /// Inserts a copy of this account's KHKSachkonten row under the new number, with its
        /// description extended by the code, and then reads the new account. All other listed
        /// columns are copied from the source row by INSERT ... SELECT.
        /// </summary>
        private Konto CreateClone(string clone, short erloescode, string ktoCode)
        {
            const string cols = @"Mandant, {0}, {1}, Kontenart, Steuerklasse, Steuercode, Wkz, Bebuchbarkeit,
                                Teilnahme, Kostenplanung, Kostenstelle, Kostentraeger, Reagibilitaetsgrad,
                                Konsolidierung, Memo, DatevKto, DatevAutomatik, UVaKennziffer, Favorit";

            // cols1 holds the target column names; cols2 is the SELECT list, which puts SQL
            // literals in place of SaKto and Bezeichnung.
            var cols1 = string.Format(CultureInfo.InvariantCulture, cols, "SaKto", "Bezeichnung");
            var aClone = SqlStrings.ToSqlString(clone);
            // A description "Revenue" with code "EC" and revenue code 12 becomes "Revenue (EC
            // 12)", cut to 80 characters.
            var aBez = SqlStrings.ToSqlString((Bezeichnung + " (" + ktoCode + " " + erloescode.ToString(CultureInfo.InvariantCulture) + ")").Left(80));
            var cols2 = string.Format(CultureInfo.InvariantCulture, cols, aClone, aBez);
            var insertQuery = "INSERT INTO KHKSachkonten (" + cols1 + ") SELECT " + cols2 + " FROM KHKSachkonten";
            var cloneCmd = new QueryStringBuilder(_device.QueryParameterFormatter, insertQuery);
            // Selects the source row by client and this account's number.
            cloneCmd.AppendAndEqualsClause("Mandant", _mandantID);
            cloneCmd.AppendAndEqualsClause("SaKto", Kontonummer);
            _device.GenericConnection.ExecuteNonQuery(cloneCmd.ToString());
            // The new instance reads the inserted row; its IsValid reflects that read.
            return new Konto(_device, _mandantID, _applicationInfoService, _waehrungsService, _propertyService, _periodenService, _buchungskreiseService, clone, Typ, string.Empty, _currentLicense);
        }

        /// <summary>
        /// Returns the typed copy from Clone() as an object.
        /// </summary>
        object ICloneable.Clone()
        {
            return Clone();
        }
    }
}
