using System;
using System.Globalization;
using System.Text;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// A currency as seen from one client (Mandant) setup: it tells home, foreign and euro-linked
    /// use apart by period, and looks up, asks for and stores exchange rates. The client currency
    /// and the EUR currency are wired in afterwards through SetWaehrungMandant and SetWaehrungEUR.
    /// </summary>
    public class Waehrung
    {
        #region Fields

        MainDevice _device;
        WaehrungenItem _waehrungItem;
        /// <summary>
        /// Year of the euro changeover; 0 means none is configured, and then GetEigenwaehrung
        /// always falls back to the client currency.
        /// </summary>
        readonly short _euroumstellung;
        /// <summary>
        /// Period in which the currency joined the euro area; 0 or less means it has not joined, so
        /// IsEURCompatible is false.
        /// </summary>
        int _beitritt;
        Waehrung _waehrungMandant;
        Waehrung _waehrungEUR;

        #endregion

        #region Constructor/Destructor

        public Waehrung(MainDevice device, WaehrungenItem waehrungItem, short euroumstellung, int beitritt)
        {
            _device = device;
            _waehrungItem = waehrungItem;
            _euroumstellung = euroumstellung;
            _beitritt = beitritt;
        }

        #endregion

        #region Events

        public event EventHandler<QueryRateEventArgs> QueryRate;

        /// <summary>
        /// With no handler subscribed, a missing rate is fatal and raises
        /// WaehrungMissingRateException. Otherwise the handler's value replaces rate, even when the
        /// handler leaves it unchanged.
        /// </summary>
        protected void OnQueryRate(short mandantId, int periode, WaehrungskursTyp mode, ref double rate)
        {
            if (QueryRate != null)
            {
                var e = new QueryRateEventArgs(mandantId, periode, (short)mode);

                QueryRate(this, e);

                rate = e.Value;
            }
            else
            {
                throw new WaehrungMissingRateException(Wkz, periode);
            }
        }

        #endregion
        /// <summary>
        /// WKZ für die jeweilige Währung, ISO-Code vgl. Währungen
        /// </summary>
        public string Wkz
        {
            get { return _waehrungItem.WKz; }
        }
        /// <summary>
        /// Anzahle der Nachkommastellen vgl. Währungen
        /// </summary>
        public short Nachkommastellen
        {
            get { return _waehrungItem.Nks.GetValueOrDefault(); }
        }
        /// <summary>
        /// Periode in der die Währung dem Euroraum beigetreten ist.
        /// </summary>
        /// <remarks>
        /// Die Periode ist empty, solang die Währung nicht beigetreten ist.
        /// </remarks>
        public int Beitritt
        {
            get { return _beitritt; }
        }

        /// <summary>
        /// The date is written and saved on the item first, and only then is the cached period
        /// updated. If Save throws, the in-memory period stays at its old value.
        /// </summary>
        public void SetBeitritt(int beitritt, DateTime date)
        {
            _waehrungItem.Beitrittsdatum = date;
            _waehrungItem.Save();
            _beitritt = beitritt;
        }
        /// <summary>
        /// Periode in der die Währung dem Euroraum beigetreten ist.
        /// </summary>
        /// <remarks>
        /// Die Periode ist empty, solang die Währung nicht beigetreten ist.
        /// </remarks>
        public PeriodenWert BeitrittsPeriode
        {
            get { return (PeriodenWert)_beitritt; }
        }
        /// <summary>
        /// Rundungswert für Barverkäufe vgl. Währungen
        /// </summary>
        public decimal Rundung
        {
            get { return _waehrungItem.Rundung.GetValueOrDefault(); }
        }
        /// <summary>
        /// Prüft, ob es sich um Eigenwaehrung EUR handelt
        /// </summary>
        /// <returns>Flag, das angibt, ob es sich um eine Eigenwährung mit EUR-Code handelt</returns>
        public bool IsEUR
        {
            get
            {
                return StringHelper.EqualsIgnCase(Wkz,
                    CommonConstants.WaehrungskennzeichenEUR);
            }
        }
        /// <summary>
        /// Testet ob die Währung bereits in der angegebenen Periode bzw. Jahr EUROKompatibel ist.
        /// </summary>
        /// <param name="periode"></param>
        /// <returns></returns>
        public bool IsEURCompatible(int periode)
        {
            // A period of 0 or less means "no period given" and counts as already joined, so a
            // joined currency is compatible regardless of period. EUR itself is never
            // "compatible", only IsEUR.
            if ((_beitritt <= periode || periode <= 0) &&
                _beitritt > 0 && !(IsEUR))
            {
                return true;
            }
            return false;
        }
        /// <summary>
        /// Testet ob die Währung bereits in der angegebenen Periode bzw. Jahr EUROKompatibel ist.
        /// </summary>
        /// <param name="periode"></param>
        /// <returns></returns>
        public bool IsEUROrCompatible(int periode)
        {
            return (IsEUR || IsEURCompatible(periode));
        }
        /// <summary>
        /// Prüft, ob die Währung der Fremdwaehrung im Kontext der Periode entspricht
        /// </summary>
        /// <param name="periodeOderJahr">Peridoennummer im Format yyyyPP</param>
        /// <returns></returns>
        public bool IsFremdwaehrung(int periodeOderJahr)
        {
            // The comparison ignores case, so "eur" and "EUR" count as the same currency.
            return StringHelper.EqualsIgnCase(Wkz, GetEigenwaehrung(periodeOderJahr).Wkz) == false;
        }
        /// <summary>
        /// Prüft, ob die Währung der Eigenwaehrung im Kontext der Periode entspricht
        /// </summary>
        /// <param name="periodeOderJahr"></param>
        /// <returns></returns>
        public bool IsEigenwaehrung(int periodeOderJahr)
        {
            return IsFremdwaehrung(periodeOderJahr) == false;
        }

        public bool IsEigenwaehrungCompatible(int periode)
        {
            // True only for a euro-linked currency that differs from a euro-linked home currency,
            // e.g. a joined currency when the home currency is EUR.
            return (IsEUROrCompatible(periode) &&
                GetEigenwaehrung(periode).IsEUROrCompatible(periode) &&
                IsEigenwaehrung(periode) == false);
        }
        /// <summary>
        /// Prüft, ob die Währung der Eigenwaehrung oder der zukünftigen Eigenwaehrung entspricht.
        /// </summary>
        /// <param name="periode"></param>
        /// <returns></returns>
        public bool IsEigenwaehrungOrCompatible(int periode)
        {
            return IsEigenwaehrung(periode) || IsEigenwaehrungCompatible(periode);
        }
        /// <summary>
        /// Prüft, ob es sich um eine Fremdwaehrung handelt, die nicht zu der
        /// zukünftigen EIgenwährung zählt.
        /// </summary>
        /// <param name="periode"></param>
        /// <returns></returns>
        public bool IsFloatingFremdwaehrung(int periode)
        {
            // When the home currency is euro-linked, every euro-linked currency is fixed to it and
            // so is not floating. Otherwise every non-home currency floats.
            if (GetEigenwaehrung(periode).IsEUROrCompatible(periode))
            {
                return IsFremdwaehrung(periode) && IsEUROrCompatible(periode) == false;
            }
            return IsFremdwaehrung(periode);
        }
        /// <summary>
        /// Testet ob die übergebene Fremdwährung sich wechselkursrelevant von der Aktuellen Unterscheidet.
        /// </summary>
        /// <param name="periode"></param>
        /// <param name="waehrung"></param>
        /// <returns></returns>
        public bool IsFloating(int periode, Waehrung waehrung)
        {
            if (waehrung == null) throw new ArgumentNullException("waehrung");

            // Checks go from the strictest equality outward. Two euro-linked currencies are fixed
            // to each other, so they never float against each other.
            if (StringHelper.EqualsIgnCase(Wkz, waehrung.Wkz))
                return false;

            if (IsEUROrCompatible(periode) &&
                waehrung.IsEUROrCompatible(periode))
                return false;

            return (IsFloatingFremdwaehrung(periode) || waehrung.IsFloatingFremdwaehrung(periode));
        }
        /// <summary>
        /// Testet ob die beiden übergebenen Währungen sich wechselkursrelevant entsprechen.
        /// </summary>
        /// <param name="periode"></param>
        /// <param name="waehrung"></param>
        /// <returns></returns>
        public bool IsConvertible(int periode, Waehrung waehrung)
        {
            if (waehrung == null) throw new ArgumentNullException("waehrung");

            if (StringHelper.EqualsIgnCase(Wkz, waehrung.Wkz))
                return true;

            if (IsEUROrCompatible(periode) &&
                waehrung.IsEUROrCompatible(periode))
                return true;

            // Conversion is supported only between home-side and floating currencies. Two floating
            // currencies with different codes fall through to false.
            if (IsEigenwaehrungOrCompatible(periode) &&
                waehrung.IsFloatingFremdwaehrung(periode))
                return true;

            if (IsFloatingFremdwaehrung(periode) &&
                waehrung.IsEigenwaehrungOrCompatible(periode))
                return true;

            return false;
        }

        public string GetWkzRate(int periode)
        {
            // Once the home currency has joined the euro, rates are quoted against EUR rather than
            // against the home code.
            if (GetEigenwaehrung(periode).IsEURCompatible(periode))
                return CommonConstants.WaehrungskennzeichenEUR;

            return GetEigenwaehrung(periode).Wkz;
        }

        public short GetBezug(int periode)
        {
            // The euro-reference quantity applies whenever the home side is euro-linked. A joined
            // currency is otherwise quoted per single unit.
            if (GetEigenwaehrung(periode).IsEUROrCompatible(periode))
                return _waehrungItem.BezugEUR.GetValueOrDefault();

            if (IsEURCompatible(periode))
                return 1;

            return _waehrungItem.Bezug.GetValueOrDefault();
        }

        #region Property Access

        /// <summary>
        /// Falls back to this instance when no client currency was set. This is also the case when
        /// the client currency has the same code, because the setter ignores that case.
        /// </summary>
        public Waehrung WaehrungMandant
        {
            get
            {
                if (_waehrungMandant == null)
                    return this;

                return _waehrungMandant;
            }
        }
        internal void SetWaehrungMandant(Waehrung waehrung)
        {
            // Only a currency with a different code is linked, which keeps the instance from
            // referring to itself. Codes are compared case-sensitively here, unlike elsewhere.
            if (waehrung.Wkz != Wkz)
            {
                _waehrungMandant = waehrung;
            }
        }

        public Waehrung WaehrungEUR
        {
            get
            {
                if (_waehrungEUR == null)
                    return this;

                return _waehrungEUR;
            }
        }
        internal void SetWaehrungEUR(Waehrung waehrung)
        {
            if (waehrung.Wkz != Wkz)
            {
                _waehrungEUR = waehrung;
            }
        }
        #endregion
        /// <summary>
        /// Retrieves the Eigenwaehrung based on the given
        /// Periode or Jahr number.
        /// </summary>
        /// <param name="periodeOderJahr"></param>
        /// <returns></returns>
        /// <remarks>
        /// Falls man anhand des Jahres irgend etwas heraus finden will,
        /// darf man das nicht immer an der Euroumstellung festmachen.
        /// In der EG-Euroumstellung sehen wir dafür im Kalenderjahr 2001 kein nützliches
        /// Krterium.
        /// </remarks>
        private Waehrung GetEigenwaehrung(int periodeOderJahr)
        {
            // With a changeover configured and no period given, the EUR currency is taken as home.
            // A period is reduced to its year, so for example 200103 maps to 2001 and is compared
            // with the changeover year.
            if (_euroumstellung > 0 &&
                    (periodeOderJahr <= 0))
            {
                //Periode ist leer. Prüfung kann sich nur auf Euroumstellung beziehen
                return WaehrungEUR;
            }
            
            if ((_euroumstellung == 0) ||
                (PeriodenWert.ToJahr(periodeOderJahr) < _euroumstellung))
            {
                // Vor den Euro darf WaehrungMandant da sein. Er muss auch da sein, wenn kein
                // Euroumstellung konfiguriert wurde. Das ist bei Neusystemen ein Sonderfall.
                return WaehrungMandant;
            }

            return WaehrungEUR;
        }

        /// <summary>
        /// Umrechnungskurs zur Landewaehrung, wenn vorhanden
        /// </summary>
        public double Umrechnung
        {
            get { return _waehrungItem.Umrechnung.GetValueOrDefault(); }
            set
            {
                _waehrungItem.Umrechnung = value;
                _waehrungItem.Save();
            }
        }
        /// <summary>
        /// Returns Rate Notierung.
        /// </summary>
        /// <param name="periode"></param>
        /// <param name="rate"></param>
        /// <returns></returns>
        public double GetRateNotierung(int periode, double rate)
        {
            // Returns 0 for non-floating currencies and for a zero or negative EUR rate. EUR
            // quotes are inverted, e.g. a rate of 0.8 gives 1.25.
            if (!IsFloatingFremdwaehrung(periode))
                return 0.0;

            if (StringHelper.EqualsIgnCase(GetWkzRate(periode), CommonConstants.WaehrungskennzeichenEUR))
            {
                if (rate > 0.0)
                    return 1.0 / rate;
            }
            else
            {
                return rate;
            }

            return 0.0;
        }
        /// <summary>
        /// Returns the Rate for the currency
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <returns></returns>
        public double GetRate(short mandantId, int periode)
        {
            return GetRate(mandantId, periode, WaehrungskursTyp.Tageskurs);
        }
        /// <summary>
        /// Gibt den Kurs für parametrisierte Waehrung Kurstyp und Periode zurück.
        /// 
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="waehrungskursTyp"></param>
        /// <returns></returns>
        public double GetRate(short mandantId, int periode, WaehrungskursTyp waehrungskursTyp)
        {
            return GetRate(mandantId, periode, waehrungskursTyp, false);
        }
        /// <summary>
        /// Gibt den Kurs für parametrisierte Waehrung Kurstyp und Periode zurück.
        /// Sofern keine Kur ermittelt wurde und das Flag (doNotSaveRate) negativ ist,
        /// wir der Kurs gespeichert.
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="waehrungskursTyp"></param>
        /// <param name="doNotSaveRate"></param>
        /// <returns></returns>
        public double GetRate(short mandantId, int periode, WaehrungskursTyp waehrungskursTyp, bool doNotSaveRate)
        {
            var rate = 1.0;

            // Home and fixed currencies always convert at 1.0, with no lookup and no storage.
            if (IsFloatingFremdwaehrung(periode) == false)
                return rate;
            
            // Joined currencies share the EUR rate rows, so they are looked up and saved under the
            // EUR code.
            string wkz = IsEURCompatible(periode) ? CommonConstants.WaehrungskennzeichenEUR : Wkz;

            var kursItem = GetKursItem(wkz, mandantId, periode);
            // If no rate exists at or before the period, the handler is asked. Without a handler
            // this throws. The answer is stored unless doNotSaveRate is set.
            if (kursItem == null)
            {
                // Kein exakter Kurs gefunden, also Fragen
                OnQueryRate(mandantId, periode, waehrungskursTyp, ref rate);
                if (!doNotSaveRate)
                {
                    SaveKurs(wkz, mandantId, periode, waehrungskursTyp, rate);
                }
                return rate;
            }
            switch (waehrungskursTyp)
            {
                case WaehrungskursTyp.Mittelkurs:
                    rate = kursItem.Mittelkurs.GetValueOrDefault();
                    break;
                case WaehrungskursTyp.Briefkurs:
                    rate = kursItem.Briefkurs.GetValueOrDefault();
                    break;
                // Tageskurs als Vorgabe
                default:
                    rate = kursItem.Kurs.GetValueOrDefault();
                    break;
            }

            // Wenn der aus der Währungskurs-Tabelle genommene Kurs gleich 0.0 ist, dann wird der Kurs aus
            // der Periode genommen, aus der der Wechselkurs ursprünglich genommen werden sollte

            if (rate > 0 && kursItem.Periode == periode)
            {
                return rate;
            }

            // Falls back to the day rate when the requested type is missing or smaller. For
            // example, a Briefkurs of 0 with a Kurs of 1.2 gives the handler 1.2 as its default.
            if (rate < kursItem.Kurs.GetValueOrDefault() && kursItem.Kurs.HasValue)
            {
                rate = kursItem.Kurs.GetValueOrDefault();
            }
            OnQueryRate(mandantId, periode, waehrungskursTyp, ref rate);
            if (!doNotSaveRate)
            {
                SaveKurs(wkz, mandantId, periode, waehrungskursTyp, rate);
            }
            return rate;
        }
        /// <summary>
        /// Returns Rate Info.
        /// </summary>
        /// <param name="periode"></param>
        /// <param name="rate"></param>
        /// <returns></returns>
        public string GetRateInfo(int periode, double rate)
        {
            if (IsFloatingFremdwaehrung(periode) == false)
            {
                return string.Empty;
            }
            double rateRounded;
            if (StringHelper.EqualsIgnCase(GetWkzRate(periode), CommonConstants.WaehrungskennzeichenEUR))
            {
                // Wenn EUR im Wechselkurs notiert ist, muss er hier umgerechnet werden
                rateRounded = Mathematic.Round(1 / rate, 5);
                return String.Format(CultureInfo.InvariantCulture, "1 {0} = {1} {2}",
                                      CommonConstants.WaehrungskennzeichenEUR,
                                      rateRounded,
                                      Wkz);
            }
            if (IsEURCompatible(periode))
            {
                // Die Beitrittswährung, wird wie eine EUR Notierung behandelt.
                // Wir geben den Rate direkt Aus. Das stimmt, wenn wir Beitrittswährung zum
                // Mandanteuro haben.
                rateRounded = Mathematic.Round(rate, 5);
                return String.Format(CultureInfo.InvariantCulture, "1 {0} = {1} {2}",
                                      CommonConstants.WaehrungskennzeichenEUR,
                                      rateRounded,
                                      GetWkzRate(periode));
            }
            // Example: Bezug 100, USD, rate 92.5 and home CHF gives "100 USD = 92.5 CHF".
            rateRounded = Mathematic.Round(rate, 5);
            return String.Format(CultureInfo.InvariantCulture, "{0} {1} = {2} {3}",
                                  GetBezug(periode),
                                  Wkz,
                                  rateRounded,
                                  GetWkzRate(periode));
        }
        /// <summary>
        /// Return Rate
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="rate"></param>
        /// <returns></returns>
        public void SetRate(short mandantId, int periode, double rate)
        {
            SetRate(mandantId, periode, WaehrungskursTyp.Tageskurs, rate);
        }
        /// <summary>
        /// Sets Rate.
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="waehrungskursTyp"></param>
        /// <param name="rate"></param>
        /// <returns></returns>
        public void SetRate(short mandantId, int periode, WaehrungskursTyp waehrungskursTyp, double rate)
        {
            if (IsFloatingFremdwaehrung(periode) == false)
                return;
            
            string wkz = IsEURCompatible(periode) ? CommonConstants.WaehrungskennzeichenEUR : Wkz;

            SaveKurs(wkz, mandantId, periode, waehrungskursTyp, rate);
        }

        #region helper methods

        private WaehrungenKurseItem GetKursItem(string wkz, short mandantId, int periode)
        {
            var queryParameters = new QueryParameterList();
            queryParameters.AddClauseParameter("WKz", wkz);
            queryParameters.AddClauseParameter("Mandant", mandantId);
            // Picks the latest rate row at or before the period, so rates carry forward across
            // periods that have no entry of their own.
            queryParameters.AddClauseParameter("Periode", periode,
                                               ClauseParameterComparisonType.LessOrEqualsThan);
            queryParameters.AddOrderByParameter("Periode", OrderByParameterType.Descending);

            var wechselkurse = _device.Entities.WaehrungenKurse.GetList(queryParameters);

            if (wechselkurse.Count == 0)
                return null;

            return wechselkurse[0];
        }

        private void SaveKurs(string wkz, short mandantId, int periode, WaehrungskursTyp waehrungskursTyp, double rate)
        {
            // This is an upsert: only the column for the given rate type is written, and the other
            // columns of an existing row are kept.
            var kurs = _device.Entities.WaehrungenKurse.GetItem(wkz, periode, mandantId);
            if (kurs == null)
            {
                kurs = _device.Entities.WaehrungenKurse.Create(wkz, periode, mandantId);
            }
            switch (waehrungskursTyp)
            {
                case WaehrungskursTyp.Mittelkurs:
                    kurs.Mittelkurs = rate;
                    break;
                case WaehrungskursTyp.Briefkurs:
                    kurs.Briefkurs = rate;
                    break;
                // Tageskurs als Vorgabe
                default:
                    kurs.Kurs = rate;
                    break;
            }
            kurs.Save();
        }


        /// <summary>
        /// Gets the default rate.
        /// </summary>
        /// <param name="rate">The rate.</param>
        /// <param name="mandantId">The mandant id.</param>
        /// <param name="periode">The periode.</param>
        /// <param name="doNotSaveRate"></param>
        /// <returns>The default rate.</returns>
        private double GetDefaultRate(double rate, short mandantId, int periode, bool doNotSaveRate)
        {
            // A rate of 0 means "none supplied", and the stored or queried day rate is used
            // instead.
            if (rate == 0.0)
            {
                return GetRate(mandantId, periode, WaehrungskursTyp.Tageskurs, doNotSaveRate);
            }
            return rate;
        }
        /// <summary>
        /// Calculates the Eigenwaehrung (EUR).
        /// </summary>
        /// <param name="fremdwaehrungsbetrag">The fremdwaehrungsbetrag.</param>
        /// <param name="rate">The rate.</param>
        /// <param name="mandantId">The mandant id.</param>
        /// <param name="periode">The periode.</param>
        /// <param name="bezug">The bezug.</param>
        /// <param name="doNotSaveRate"></param>
        /// <returns>Eigenwaehrung.</returns>
        internal double CalculateEigenwaehrung(double fremdwaehrungsbetrag,
                                               double rate,
                                               short mandantId,
                                               int periode,
                                               short bezug,
                                               bool doNotSaveRate)
        {
            if (IsFremdwaehrung(periode))
            {
                // Wechselkurs wird in der Vergangenheit aufgelöst!
                return fremdwaehrungsbetrag * GetDefaultRate(rate, mandantId, periode, doNotSaveRate) / Convert.ToDouble(bezug);
            }

            return fremdwaehrungsbetrag;
        }
        /// <summary>
        /// Calculates the Fremdwaehrung.
        /// </summary>
        /// <param name="eigenwaehrungsbetrag">The eigenwaehrungsbetrag.</param>
        /// <param name="rate">The rate.</param>
        /// <param name="mandantId">The mandant id.</param>
        /// <param name="periode">The periode.</param>
        /// <param name="doNotSaveRate">Gets or sets the do not save rate.</param>
        /// <returns>Fremdwaehrung.</returns>
        internal double CalculateFremdwaehrung(double eigenwaehrungsbetrag, double rate, short mandantId, int periode, bool doNotSaveRate)
        {
            if (IsFremdwaehrung(periode))
            {
                rate = GetDefaultRate(rate, mandantId, periode, doNotSaveRate);
                // A zero rate gives 0 rather than a division by zero.
                if (rate == 0.0)
                    return 0.0;
                return eigenwaehrungsbetrag * Convert.ToDouble(GetBezug(periode)) / rate;
            }

            return eigenwaehrungsbetrag;
        }
        /// <summary>
        /// Calculates the EUR.
        /// </summary>
        /// <param name="periode">The periode.</param>
        /// <param name="betrag">The betrag.</param>
        /// <returns></returns>
        internal double CalculateEUR(int periode, double betrag)
        {
            if (IsEUR)
                return betrag;

            if (IsEURCompatible(periode))
            {
                // A missing conversion factor yields 0 instead of a division error. Example:
                // 195.583 units with factor 1.95583 gives 100 EUR.
                if (Umrechnung == 0.0)
                    return 0.0;

                return betrag / Umrechnung;
            }
            // Only EUR and joined currencies can be expressed in EUR.
            throw new WaehrungNotEurKompatibleException(Wkz, periode);
        }

        #endregion
        /// <summary>
        /// Berechnet den Umrechnungskurs zur Eigenwährung (immer 1.0), Rate/Bezug oder EURumrechnung (Faktor 1)
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periodeOderJahr"></param>
        /// <returns></returns>
        public double UmrechnungskursZurEigenwaehrung(short mandantId, int periodeOderJahr)
        {
            return UmrechnungskursZurEigenwaehrung(mandantId, periodeOderJahr, WaehrungskursTyp.Mittelkurs);
        }
        /// <summary>
        /// Berechnet den Umrechnungskurs zur Landeswährung
        /// (immer 1.0), Rate/Bezug oder EURumrechnung (Faktor 1)
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periodeOderJahr"></param>
        /// <param name="waehrungskursTyp"></param>
        /// <returns></returns>
        public double UmrechnungskursZurEigenwaehrung(short mandantId, int periodeOderJahr, WaehrungskursTyp waehrungskursTyp)
        {
            if (IsEigenwaehrung(periodeOderJahr))
            {
                return 1.0;
            }
            // The fixed-factor paths use each currency's own join period, not the requested one,
            // so a joined currency is always treated as joined here.
            if (IsEUR && GetEigenwaehrung(periodeOderJahr).IsEURCompatible(GetEigenwaehrung(periodeOderJahr).Beitritt))
            {
                return 1 / GetEigenwaehrung(periodeOderJahr).Umrechnung;
            }
            if (IsEURCompatible(Beitritt) && GetEigenwaehrung(periodeOderJahr).IsEUR)
            {
                return Umrechnung;
            }
            if (IsEURCompatible(Beitritt) && GetEigenwaehrung(periodeOderJahr).IsEURCompatible(GetEigenwaehrung(periodeOderJahr).Beitritt))
            {
                return Umrechnung / GetEigenwaehrung(periodeOderJahr).Umrechnung;
            }
            // A floating currency needs a rate and may ask for one or store it. Note that this
            // default uses the Mittelkurs.
            return GetRate(mandantId, periodeOderJahr, waehrungskursTyp) / Convert.ToDouble(GetBezug(periodeOderJahr));
        }
        /// <summary>
        /// Calculates the Rate by the given transaction amounts.
        /// </summary>
        /// <param name="periode">The periode.</param>
        /// <param name="betrag1">The betrag1.</param>
        /// <param name="betrag2">The betrag2.</param>
        /// <returns></returns>
        public double CalulateRate(int periode, decimal betrag1, decimal betrag2)
        {
            return CalulateRate(periode, betrag1, betrag2, GetEigenwaehrung(periode));
        }
        /// <summary>
        /// Calculates the Rate by the given transaction amounts.
        /// </summary>
        /// <param name="periode">The periode.</param>
        /// <param name="betrag1">The betrag1.</param>
        /// <param name="betrag2">The betrag2.</param>
        /// <param name="waehrung2"></param>
        /// <returns></returns>
        public double CalulateRate(int periode, decimal betrag1, decimal betrag2, Waehrung waehrung2)
        {
            if (waehrung2 == null) throw new ArgumentNullException("waehrung2");

            double eurBetrag1 = Convert.ToDouble(betrag1);
            double eurBetrag2 = Convert.ToDouble(betrag2);

            // Given:  CCY - e.g. GPB, USD...
            //         LCY - Local currency - Belgian Franc (BEF) and Euro (EUR) OR Euro (EUR) and CCY
            //         Rate - Exchange rate from CCY to LCY

            if (IsEURCompatible(periode) && waehrung2.IsEURCompatible(periode))
            {
                throw new WaehrungNoRateException(Wkz, waehrung2.Wkz, periode);
            }

            // At most one side is converted to EUR before the ratio is taken, which makes the
            // result a rate against EUR.
            if (IsEURCompatible(periode))
            {
                eurBetrag1 = CalculateEUR(periode, eurBetrag1);
            }
            else if (waehrung2.IsEURCompatible(periode))
            {
                eurBetrag2 = waehrung2.CalculateEUR(periode, eurBetrag2);
            }

            // A zero amount on either side gives rate 0 rather than a division by zero.
            if (eurBetrag1 == 0.0 || eurBetrag2 == 0.0)
                return 0.0;
            // Local -> Fremdwaehrung
            if (IsFremdwaehrung(periode) && !IsEURCompatible(periode) && !IsEUR)
            {
                // Example: 100 USD against 92.5 home units with Bezug 1 gives 0.925.
                return eurBetrag2 * Convert.ToDouble(GetBezug(periode)) / eurBetrag1;
            }
            // Local -> Fremdwaehrung
            if (waehrung2.IsFremdwaehrung(periode) && !waehrung2.IsEURCompatible(periode) && !waehrung2.IsEUR)
            {
                return eurBetrag1 * Convert.ToDouble(waehrung2.GetBezug(periode)) / eurBetrag2;
            }
            // Fremdwaehrung -> Local
            if (!IsFremdwaehrung(periode) && !IsEURCompatible(periode) && !IsEUR)
            {
                return eurBetrag1 * Convert.ToDouble(waehrung2.GetBezug(periode)) / eurBetrag2;
            }
            // Local -> Fremdwaehrung
            if (!waehrung2.IsFremdwaehrung(periode) && !waehrung2.IsEURCompatible(periode) && !waehrung2.IsEUR)
            {
                return eurBetrag2 * Convert.ToDouble(GetBezug(periode)) / eurBetrag1;
            }
            throw new WaehrungNoRateException(Wkz, waehrung2.Wkz, periode);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag)
        {
            return CalculateBetrag(mandantId, periode, betrag, 0.0, null);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <param name="rate"></param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag, double rate)
        {
            return CalculateBetrag(mandantId, periode, betrag, rate, null);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <param name="waehrung"></param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag, Waehrung waehrung)
        {
            return CalculateBetrag(mandantId, periode, betrag, 0.0, waehrung);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <param name="rate"></param>
        /// <param name="waehrung"></param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag, double rate, Waehrung waehrung)
        {
            return CalculateBetrag(mandantId, periode, betrag, rate, waehrung, -1);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung.
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <param name="rate"></param>
        /// <param name="waehrung"></param>
        /// <param name="decimals">Nachkommastellen, die das Ergebnis haben soll</param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag, double rate, Waehrung waehrung, short decimals)
        {
            return CalculateBetrag(mandantId, periode, betrag, rate, waehrung, decimals, false);
        }
        /// <summary>
        /// Berechnet Betrag der gegebenen Waehrung.
        /// </summary>
        /// <param name="mandantId"></param>
        /// <param name="periode"></param>
        /// <param name="betrag"></param>
        /// <param name="rate"></param>
        /// <param name="waehrung"></param>
        /// <param name="decimals">Nachkommastellen, die das Ergebnis haben soll.</param>
        /// <param name="doNotSaveRate"></param>
        /// <returns></returns>
        public decimal CalculateBetrag(short mandantId, int periode, decimal betrag, double rate, Waehrung waehrung, short decimals, bool doNotSaveRate)
        {
            // -1 means "use this currency's own number of decimal places".
            if (decimals == -1)
                return
                    Convert.ToDecimal(Mathematic.Round(CalculateBetrag(mandantId, periode, Convert.ToDouble(betrag), rate, waehrung, doNotSaveRate),
                                                       Nachkommastellen));

            return
                Convert.ToDecimal(Mathematic.Round(CalculateBetrag(mandantId, periode, Convert.ToDouble(betrag), rate, waehrung, doNotSaveRate),
                                                   decimals));

        }
        /// <summary>
        /// Calculates the Betrag.
        /// </summary>
        /// <param name="mandantId">The mandant id.</param>
        /// <param name="periode">The periode.</param>
        /// <param name="betrag">The betrag.</param>
        /// <param name="rate">The rate.</param>
        /// <param name="waehrung">The waehrung.</param>
        /// <param name="doNotSaveRate"></param>
        /// <returns>Calcualted amount.</returns>
        internal double CalculateBetrag(short mandantId, int periode, double betrag, double rate, Waehrung waehrung, bool doNotSaveRate)
        {
            // With no target given, the home currency of the period is the target.
            if (waehrung == null)
                waehrung = GetEigenwaehrung(periode);

            // The same code means no conversion, and the rate argument is ignored.
            if (StringHelper.EqualsIgnCase(Wkz, waehrung.Wkz))
            {
                return betrag;
            }

            // Wenn Quelle und Ziel EUR kompatibel sind, kann mit dem Euro wie mit einer
            // Währung verfahren werden.            
            if (IsEURCompatible(periode) && waehrung.IsEURCompatible(periode))
            {
                //Everything in Euro
                //In richtiger Euro umrechnen im 1. Schritt.
                //Würde nur beides intern im Euro rechnen, würden sich Abweichungen ergeben.
                return waehrung.CalculateEUR(periode, betrag) * Umrechnung;
            }

            // Wenn das Ziel der Euro ist.
            if (waehrung.IsEUR && GetEigenwaehrung(periode).IsEURCompatible(periode))
            {
                if (IsEURCompatible(periode))
                {
                    return betrag * Umrechnung;
                }
                return CalculateFremdwaehrung(
                    betrag, rate, mandantId, periode, doNotSaveRate);
            }

            // Wenn die Quelle der Euro ist, rechnen wir in Euro in die Fremdwährung um.
            if (waehrung.IsEURCompatible(periode))
            {
                // Recurses with EUR as the source. WaehrungEUR must be set, or the recursion
                // converts against this instance itself.
                return CalculateBetrag(mandantId, periode, waehrung.CalculateEUR(periode, betrag), rate, WaehrungEUR, doNotSaveRate);
            }
            // Wenn ziel der Euro ist, rechnen wir in Euro um, wann wir wirklich in den Euro umrechnen.
            if (IsEURCompatible(periode))
            {
                // The join factor is applied after the EUR amount has been computed by the EUR
                // currency.
                return WaehrungEUR.CalculateBetrag(mandantId, periode, betrag, rate, waehrung, doNotSaveRate) * Umrechnung;
            }

            // Wenn die Quelle Eigenwaehrung ist, wird dort, wo der Euro EUR kompatible Eigenwaehrung ist
            // Der Euro umgerechnet.
            if (IsEUR && GetEigenwaehrung(periode).IsEURCompatible(periode))
            {
                if (rate == 0.0)
                {
                    return CalculateEigenwaehrung(betrag, waehrung.GetRate(mandantId, periode, WaehrungskursTyp.Tageskurs, doNotSaveRate),
                                                  mandantId,
                                                  periode, waehrung.GetBezug(periode), doNotSaveRate);
                }
                return CalculateEigenwaehrung(betrag, rate, mandantId, periode, waehrung.GetBezug(periode), doNotSaveRate);
            }


            // Die gesamte bisherige Logik greift, sobald der Euro kompatible Eigenwaehrung ist.
            // Die einzelnen Fälle oben sorgen nur für direkte Euro-Wege. Im Prinzip rechnen wir dann nur 
            // in Euro um.
            // Die Fremdwährungszuordnung muss im Euro-Kontext anders erfolgen.
            if (IsFremdwaehrung(periode) && !waehrung.IsFremdwaehrung(periode))
            {
                // Fremdwaehrung zu Eigenwaehrung.
                return CalculateFremdwaehrung(betrag, rate, mandantId, periode, doNotSaveRate);
            }

            if (waehrung.IsFremdwaehrung(periode) && !IsFremdwaehrung(periode))
            {
                // Eigenwaehrung zu Fremdwaehrung.
                return waehrung.CalculateEigenwaehrung(betrag, rate, mandantId, periode, waehrung.GetBezug(periode),
                                                       doNotSaveRate);
            }

            // Beitritt-Eigenwaehrung ist nicht unterstützt.
            // Kann mit SerbienEURO getestet werden.

            throw new WaehrungUmrechnungException(waehrung.Wkz, Wkz, periode);
        }
        /// <summary>
        /// Retrieves amount in letters
        /// </summary>
        /// <param name="betrag">The betrag.</param>
        /// <returns>
        /// Amount in letters
        /// </returns>
        public static string GetAmountInLetters(decimal betrag)
        {
            var buffer = new StringBuilder();
            string[] temp = Resources.Ziffern.Split(new[] { ';' });
            string intOnlyBetrag = Math.Abs(Mathematic.Fix(betrag)).ToString(CultureInfo.InvariantCulture).TrimWhiteSpaceAndAsciiNull();
            for (int i = 0; i < intOnlyBetrag.Length; i++)
            {
                if (i > 0)
                {
                    buffer.Append(" ");
                }
                buffer.Append(temp[Convert.ToInt32(Char.GetNumericValue(intOnlyBetrag, i))]);
            }
            return buffer.ToString();
        }
        /// <summary>
        /// Round this instance.
        /// </summary>
        /// <param name="betrag">The betrag.</param>
        /// <returns>The rounded value.</returns>
        public decimal Round(decimal betrag)
        {
            return Mathematic.Round(betrag, Nachkommastellen);
        }
        /// <summary>
        /// Bank rounding the specified value to the predefined unit used in
        /// cash handling.
        /// </summary>
        /// <param name="betrag">The value to round.</param>
        /// <returns>
        /// The rounded value.
        /// </returns>
        public decimal RoundCash(decimal betrag)
        {
            // Rounds to multiples of Rundung. A Rundung of 0 relies on Mathematic.RoundToUnit to
            // handle it.
            return Mathematic.RoundToUnit(betrag, Rundung);
        }
    }
}
