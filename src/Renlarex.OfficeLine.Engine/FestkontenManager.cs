/*
 * Loads the fixed-account (Festkonto) assignments of one Mandant from KHKFestkonten into a cache
 * of FestkontoList groups keyed by type and tax code, and finds the entry valid for a type, tax
 * code and period. Every public query first calls InternalLoad, which fills the cache once from
 * two bulk queries, one for Sachkonten and one for Kostenstellen. Groups with an incomplete row
 * are dropped there and are loaded one key at a time through the entity layer when asked for. A
 * notification subscription and Reset let the cache be cleared and rebuilt. GetFestkonto throws
 * FestkontoNotFoundException when no valid entry is found, after marking the failing row.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Renlarex.Core.Tools;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Engine.Properties;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Diese Klasse stellt Festkonten für Kontenzuordnungen bereit.
    /// </summary>
    public class FestkontenManager : IStatusBoundObject
    {
        private readonly PeriodenManager _periodenManager;
        private readonly KontenManager _kontenManager;
        private readonly MainDevice _device;
        private readonly IMultiUserContext _multiUserContext;
        private readonly short _mandantID;

        /// <summary>
        /// Subscription key from the notification handler for "Festkonten"; renewed on a multi-user
        /// reset and passed to Query on each load.
        /// </summary>
        private string _notificationKey;
        /// <summary>
        /// Set only after both bulk loads finish; InternalReset clears it, so the next InternalLoad
        /// rebuilds the cache.
        /// </summary>
        private bool _loaded;
        /// <summary>
        /// Null until the first InternalLoad; then filled by the bulk loaders and LoadFestkonto,
        /// read by the lookup methods, and pruned by GetFestkontoInternal when a group yields no
        /// valid account.
        /// </summary>
        private FestkontenListCollection _festkontenListCollection;

        #region Constructors and Destructors

        internal FestkontenManager(MainDevice device, short mandantID, KontenManager kontenManager, PeriodenManager periodenManager, IMultiUserContext multiUserContext)
        {
            _device = device;
            _mandantID = mandantID;
            _periodenManager = periodenManager;
            _kontenManager = kontenManager;
            _multiUserContext = multiUserContext;
            // Subscribing here sets _notificationKey before any InternalLoad passes it to Query.
            SetNotification();
        }

        #endregion

        #region IStatusBoundObject

        public void Reset(StatusBinding statusBinding)
        {
            // StatusBinding is tested as flags, so one call can both clear the data and renew the
            // subscription.
            if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
            {
                InternalReset();
            }
            if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
            {
                SetNotification();
            }
        }

        #endregion

        #region OpenOrClose

        public void Load()
        {
            InternalLoad();
        }

        #endregion

        #region helpers

        /// <summary>
        /// Erzeugt den Notification-Key.
        /// </summary>
        private void SetNotification()
        {
            _notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Festkonten");
        }

        /// <summary>
        /// Setzt das Objekt zurück.
        /// </summary>
        private void InternalReset()
        {
            if (_festkontenListCollection != null)
                _festkontenListCollection.Clear();

            _loaded = false;
        }

        internal void InternalLoad()
        {
            // Runs before the _loaded check, so if the handler invokes InternalReset, the cache is
            // rebuilt in this same call.
            NotificationHandler.Current.Query(_notificationKey, InternalReset);

            if (_loaded)
                return;

            // Kollektion der Festkonten anlegen
            _festkontenListCollection = new FestkontenListCollection();

            // Both loaders add to the same collection; Kostenstellen groups are stored under tax
            // code 0.
            LoadFromSachkonten();
            LoadFromKostenstellen();

            _loaded = true;
        }

        private void LoadFromSachkonten()
        {
            const string queryStringTemplate = @"SELECT KHKFestkonten.Typ, KHKFestkonten.Steuercode, KHKFestkonten.GueltigAb, KHKFestkonten.Kto,
                                    KHKSachkonten.SaKto, KHKSachkonten.Bezeichnung, KHKSachkonten.Steuercode As Steuercode2,
                                    KHKSachkonten.Teilnahme, KHKSachkonten.Kostenstelle, KHKSachkonten.Kostentraeger, 
                                    KHKSachkonten.Akz, KHKSachkontenarten.Kontenart, KHKSachkontenarten.Kostenrechnung
                            FROM (dba.KHKFestkonten 
                                LEFT OUTER JOIN dba.KHKSachkonten
                                    ON (KHKFestkonten.Kto = KHKSachkonten.SaKto) AND (KHKFestkonten.Mandant = KHKSachkonten.Mandant))
                                LEFT OUTER JOIN dba.KHKSachkontenarten
                                    ON (KHKSachkonten.Kontenart = KHKSachkontenarten.Kontengruppe)";

            var queryString = new QueryStringBuilder(_device.QueryParameterFormatter, queryStringTemplate);
            queryString.AppendAndEqualsClause("KHKFestkonten.Mandant", _mandantID);
            // Only Ktotyp 0 and 3 rows are read here; Ktotyp 4 and 5 rows are handled by
            // LoadFromKostenstellen.
            queryString.AppendAndClause("(KHKFestkonten.Ktotyp=0 OR KHKFestkonten.Ktotyp=3)");
            // The order keeps all rows of one type and tax code together, newest GueltigAb first;
            // the grouping loop below and FestkontoList.GetByDate both depend on it.
            queryString.AddOrderbyClause("KHKFestkonten.Typ, KHKFestkonten.Steuercode, KHKFestkonten.GueltigAb DESC");

            using (IGenericReader reader = _device.GenericConnection.ExecuteReader(queryString.ToString()))
            {
                //Typ+Steuercode
                short ktoSys = 0;
                // The running key starts at 0/0, so the first row with another key flushes the
                // empty start list, which AddToFestkontenListCollection ignores because its Count
                // is 0.
                short steuercode = 0;

                FestkontoList festkontoList = new FestkontoList();

                while (reader.Read())
                {
                    // A key change closes the current group and opens a new one; e.g. rows (5,1),
                    // (5,1), (5,2) give a two-entry group for (5,1), then start (5,2).
                    if (ktoSys != reader.GetInt16("Typ") || steuercode != reader.GetInt16("Steuercode"))
                    {
                        AddToFestkontenListCollection(festkontoList, ktoSys, steuercode);
                        ktoSys = reader.GetInt16("Typ");
                        steuercode = reader.GetInt16("Steuercode");
                        festkontoList = new FestkontoList();
                    }
                    // A row without Kto or without a matching Sachkonto marks the whole group
                    // invalid, and every later row of that group is skipped because IsValid stays
                    // false; the group is then dropped and fetched on demand by LoadFestkonto.
                    if (!reader.IsDBNull("Kto") && !reader.IsDBNull("SaKto") && festkontoList.IsValid)
                    {
                        // Festkonto ist in der KHKFestkonten vorhanden
                        Konto festKonto = _kontenManager.GetKonto();
                        festKonto.Kontonummer = reader.GetString("Kto");
                        festKonto.Bezeichnung = reader.GetString("Bezeichnung");
                        festKonto.Art = reader.GetString("Kontenart");
                        // A Sachkonto with no tax code of its own is stored with -1.
                        festKonto.Steuercode = reader.IsDBNull("Steuercode2") ? (short) -1 : reader.GetInt16("Steuercode2");
                        festKonto.Festkonto = reader.GetInt16("Typ");
                        festKonto.FestkontoSteuercode = reader.GetInt16("Steuercode");
                        festKonto.FestkontoGueltigAb = reader.GetDateTime("GueltigAb");
                        festKonto.IsAkz = reader.GetDBBoolean("Akz");
                        festKonto.IsValid = true;

                        // Teilnahme 0 takes the flag from the account kind's Kostenrechnung, 2
                        // forces participation, and any other value turns it off.
                        switch (reader.GetInt16("Teilnahme"))
                        {
                            case 0:
                                festKonto.TeilnahmeKostenrechnung = reader.GetDBBoolean("Kostenrechnung");
                                break;
                            case 2:
                                festKonto.TeilnahmeKostenrechnung = true;
                                break;
                            default:
                                festKonto.TeilnahmeKostenrechnung = false;
                                break;
                        }

                        if (festKonto.TeilnahmeKostenrechnung)
                        {
                            festKonto.Kostenstelle = reader.GetString("Kostenstelle");
                            festKonto.Kostentraeger = reader.GetString("Kostentraeger");

                            //Prüfen, ob die Kostenstelle, die hier gelesen wird, auch wirklich in den Stammdaten
                            //vorhanden ist. Falls das nicht der Fall ist, geben wir hier die Kostenstelle leer,
                            //damit das aufrufende Programm die Fehlermeldung in diesem Fall erzeugt (andernfalls
                            //suchen wir in den Buchungsdaten nach einem Eintragungssatz, der in der Regel dort
                            //auch nicht auffindbar ist und geben dann hier eine andere Fehlermeldung aus).

                            if (!string.IsNullOrEmpty(festKonto.Kostenstelle)
                                && !_device.Lookup.RowExists("KstStelle", "KHKKostenstellen", string.Format(CultureInfo.InvariantCulture, "KstStelle={0}", SqlStrings.ToSqlString(festKonto.Kostenstelle))))
                            {
                                festKonto.Kostenstelle = string.Empty;
                            }
                            if (!string.IsNullOrEmpty(festKonto.Kostentraeger)
                                && !_device.Lookup.RowExists("KstStelle", "KHKKostenstellen", string.Format(CultureInfo.InvariantCulture, "KstStelle={0}", SqlStrings.ToSqlString(festKonto.Kostentraeger))))
                            {
                                festKonto.Kostentraeger = string.Empty;
                            }
                        }

                        festkontoList.Add(festKonto);
                    }
                    else
                    {
                        // Festkonto ist fehlerhaft.
                        festkontoList.IsValid = false;
                    }
                }
                // Flushes the last group, which the loop only closes on a key change.
                AddToFestkontenListCollection(festkontoList, ktoSys, steuercode);
            }
        }

        private void LoadFromKostenstellen()
        {
            const string queryStringTemplate = @"SELECT KHKFestkonten.Typ, KHKFestkonten.Kto, KHKFestkonten.Ktotyp, 
                                    KHKFestkonten.GueltigAb, KHKKostenstellen.KstStelle, KHKKostenstellen.Bezeichnung
                             FROM dba.KHKFestkonten
                                LEFT JOIN dba.KHKKostenstellen 
                                    ON (KHKFestkonten.Kto = KHKKostenstellen.KstStelle) AND (KHKFestkonten.Mandant = KHKKostenstellen.Mandant)";

            var queryString = new QueryStringBuilder(_device.QueryParameterFormatter, queryStringTemplate);
            // Reads Ktotyp 4 and 5 rows. These rows have no tax code, so they are grouped by Typ
            // alone.
            queryString.AppendAndBetweenClause("KHKFestkonten.Ktotyp", 4, 5);
            queryString.AppendAndEqualsClause("KHKFestkonten.Mandant", _mandantID);
            queryString.AddOrderbyClause("KHKFestkonten.Typ, KHKFestkonten.GueltigAb DESC");

            using (IGenericReader reader = _device.GenericConnection.ExecuteReader(queryString.ToString()))
            {
                // In den Festkonten der Kostenstellen gibt es keinen Wert für "Steuercode".

                short typ = 0;
                FestkontoList festkontoList = new FestkontoList();

                while (reader.Read())
                {
                    if (typ != reader.GetInt16("Typ"))
                    {
                        AddToFestkontenListCollection(festkontoList, typ, 0);
                        typ = reader.GetInt16("Typ");
                        festkontoList = new FestkontoList();
                    }
                    // A row with no matching Kostenstelle invalidates the group, as in
                    // LoadFromSachkonten.
                    if (!reader.IsDBNull("KstStelle") && festkontoList.IsValid)
                    {
                        Konto kst = _kontenManager.GetKonto();
                        kst.Kontonummer = reader.GetString("Kto");
                        kst.Typ = reader.GetInt16("KtoTyp");
                        kst.Bezeichnung = reader.GetString("Bezeichnung");
                        kst.FestkontoGueltigAb = reader.GetDateTime("GueltigAb");
                        kst.IsValid = true;

                        festkontoList.Add(kst);
                    }
                    else
                    {
                        festkontoList.IsValid = false;
                    }
                }
                // Flushes the last group under tax code 0.
                AddToFestkontenListCollection(festkontoList, typ, 0);
            }
        }

        private void LoadFestkonto(short ktoSys, short steuercode)
        {
            QueryParameterList queryParams = new QueryParameterList();
            queryParams.AddClauseParameter("Mandant", _mandantID);
            queryParams.AddClauseParameter("Typ", ktoSys);
            queryParams.AddClauseParameter("Steuercode", steuercode);
            queryParams.AddOrderByParameter("GueltigAb", OrderByParameterType.Descending);
            // Fetches all entries of one type and tax code for the Mandant, newest first, through
            // the entity layer instead of the joined query; used when a key is absent from the
            // cache or its cached group gave no valid account.
            FestkontenSet festkontenSet = _device.Entities.Festkonten.GetList(queryParams);

            FestkontoList festkontoList = new FestkontoList();
            if (festkontenSet.Count == 0)
            {
                // With no rows, a blank account from GetKonto() is stored, so the key exists in
                // the collection afterwards; whether it counts as valid is left to Konto.
                festkontoList.Add(_kontenManager.GetKonto());
            }
            else
            {
                foreach (FestkontenItem festkonten in festkontenSet)
                {
                    bool isErloescode = false;
                    string ktoValue = festkonten.KtoValue;

                    if (ktoSys == (int)KontoType.SysUStErloese || ktoSys == (int)KontoType.SysVStEinkauf || ktoSys == (int)KontoType.SysWarenbestand || ktoSys == (int)KontoType.SysWareneinsatz)
                    {
                        // For these four system types, an x in the stored number sets Erloescode
                        // and is replaced by 0; e.g. "84x0" gives number "8400" and Erloescode -1.
                        // An x at index 0 is replaced but does not set the flag, because IndexOf
                        // must be greater than 0.
                        isErloescode = ktoValue.IndexOf("x", StringComparison.Ordinal) > 0;
                        ktoValue = ktoValue.Replace("x", "0");
                    }

                    Konto ktoTemp = _kontenManager.GetKonto(ktoValue, festkonten.Ktotyp.GetValueOrDefault());
                    // Typ 0 is mapped to Sachkonto, the default type also used by GetKonto(string).
                    ktoTemp.Typ = ktoTemp.Typ == 0 ? (short) KontoTypEnum.Sachkonto : ktoTemp.Typ;
                    ktoTemp.Festkonto = ktoSys;
                    ktoTemp.FestkontoSteuercode = steuercode;
                    ktoTemp.FestkontoGueltigAb = festkonten.GueltigAb;
                    ktoTemp.Erloescode = isErloescode ? (short) -1 : (short) 0;
                    // Template keeps the raw Kto value, including any x, while Kontonummer holds
                    // the replaced number.
                    ktoTemp.Template = festkonten.Kto;
                    ktoTemp.ReadAkz();

                    festkontoList.Add(ktoTemp);
                }
            }

            // The list has at least one entry and starts valid, so it is always added.
            AddToFestkontenListCollection(festkontoList, ktoSys, steuercode);
        }

        private void AddToFestkontenListCollection(FestkontoList festkontoList, short typ, short steuercode)
        {
            // Empty or invalid lists are discarded here; this is how the bulk loaders drop broken
            // groups and the empty start list.
            if (festkontoList.Count > 0 && festkontoList.IsValid)
            {
                festkontoList.Typ = typ;
                festkontoList.Steuercode = steuercode;
                _festkontenListCollection.Add(festkontoList);
            }
        }

        #endregion

        /// <summary>
        /// Ermittelt, ob die übergebene Kontonummer als Sammelkonto hinterlegt ist.
        /// </summary>
        /// <param name="kontonummer">Kontonummer, auf die geprüft werden soll.</param>
        /// <returns></returns>
        public bool IsSammelkonto(string kontonummer)
        {
            //Nach der Kontonummer suchen
            InternalLoad();

            foreach (FestkontoList festkontoList in _festkontenListCollection)
            {
                foreach (Konto konto in festkontoList)
                {
                    // Only accounts of fixed types 11, 12, 1300–1399 and 1500–1599 count, and the
                    // number must match exactly. Only groups already in the cache are searched,
                    // including any that LoadFestkonto has added so far.
                    if (konto.Festkonto == 11 || (konto.Festkonto == 12
                        || (konto.Festkonto >= 1300 && konto.Festkonto <= 1399 || konto.Festkonto >= 1500 && konto.Festkonto <= 1599)))
                    {
                        if (konto.Kontonummer == kontonummer)
                            return true;
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Liefert die Festkonteninformation für den angegebenen Typ und die angegebene Periode.
        /// </summary>
        /// <param name="ktoSys">Type</param>
        /// <param name="periode">Periode</param>
        /// <returns>Festkonteninformation</returns>
        public Konto GetFestkonto(short ktoSys, int periode)
        {
            return GetFestkonto(ktoSys, periode, 0);
        }

        /// <summary>
        /// Liefert die Festkonteninformation für den angegebenen Typ und die angegebene Periode.
        /// </summary>
        /// <param name="ktoSys">Type</param>
        /// <param name="periode">Periode</param>
        /// <param name="steuercode">SteuerCode</param>
        /// <returns>Festkonteninformation</returns>
        public Konto GetFestkonto(short ktoSys, int periode, short steuercode)
        {
            InternalLoad();
            // The date is taken from the first lookup, and only when it is later than the 1900
            // base date, so the error path reports the entry that failed rather than the
            // fallback's.
            DateTime gueltigAb = DateTimeHelper.NullDate;
            Konto festKonto = GetFestkontoInternal(ktoSys, periode, steuercode);
            if (festKonto.FestkontoGueltigAb > new DateTime(1900, 01, 01))
                gueltigAb = festKonto.FestkontoGueltigAb;

            //Fallback auf Steuercode 0
            if (!festKonto.IsValid && ktoSys <= 10)
            {
                // For types up to 10, a failed lookup retries type ktoSys+90 with tax code 0; e.g.
                // type 3 with tax code 2 falls back to type 93, tax code 0. A failure there still
                // reports the original type and tax code.
                festKonto = GetFestkontoInternal((short) (ktoSys + 90), periode, 0);
            }

            // GenerateFestkontoException throws on every path, so the return is reached only with
            // a valid account.
            if (!festKonto.IsValid)
            {
                //Fehlermeldung generieren
                GenerateFestkontoException(festKonto, ktoSys, steuercode, gueltigAb);
            }
            return festKonto;
        }

        /// <summary>
        /// Generiert eine FestkontoNotFoundException.
        /// Bestimmt die Fehlermeldung aufgrund der Resource-Files.
        /// </summary>
        /// <param name="konto"></param>
        /// <param name="ktoSys">Festkontennummer.</param>
        /// <param name="steuercode">Steuercode.</param>
        /// <param name="gueltigAb">Gültigkeit.</param>
        /// <exception cref="FestkontoNotFoundException"></exception>
        private void GenerateFestkontoException(Konto konto, short ktoSys, short steuercode, DateTime gueltigAb)
        {
            string errorDescription = string.Empty;

            // Types below 1000 use resource FestkontoError_{ktoSys}; types 1300–1599 use their
            // hundreds part instead.
            if (ktoSys < 1000)
            {
                TryGetFestkontoErrorDescription(ktoSys, ref errorDescription);
            }
            else if (ktoSys >= 1300 && ktoSys <= 1599)
            {
                // A negative tax code in this range throws code 1111 at once, without the row
                // marking or the date suffix.
                if (steuercode < 0)
                {
                    errorDescription = Resources.FestkontoAnbuError;

                    if (ktoSys%100 > 0)
                    {
                        errorDescription += " ";
                        errorDescription += Resources.FestkontoAnbuErrorNebenAnbu;
                    }

                    throw new FestkontoNotFoundException(1111, errorDescription);
                }

                // E.g. 1305 looks up FestkontoError_13, and because 1305 % 100 is 5, the
                // FestkontoAnbuErrorNebenAnbu text is appended.
                TryGetFestkontoErrorDescription(ktoSys/100, ref errorDescription);

                if (ktoSys%100 > 0)
                {
                    errorDescription += " ";
                    errorDescription += Resources.FestkontoAnbuErrorNebenAnbu;
                }
            }

            // Reached when no resource text was found or the type is outside both ranges. The
            // default is the Bezeichnung of the exact KHKFestkonten row, or
            // FestkontoErrorBaseDescription if that row has none.
            if (String.IsNullOrEmpty(errorDescription))
            {
                //Default
                string whereClause = string.Format(_device.QueryParameterFormatter, "Mandant={0} And Typ={1} And Steuercode={2} And GueltigAb={3}", _mandantID, ktoSys, steuercode, konto.FestkontoGueltigAb);
                errorDescription = _device.Lookup.GetString("Bezeichnung", "KHKFestkonten", whereClause, Resources.FestkontoErrorBaseDescription);
            }

            // The failing row is looked up with the first attempt's date, which may be the null
            // date; if found, it gets Status -1 and is saved before the throw.
            FestkontenItem festkontenItem = _device.Entities.Festkonten.GetItem(ktoSys, steuercode, gueltigAb, _mandantID);

            if (festkontenItem != null)
            {
                festkontenItem.Status = -1;
                festkontenItem.TrySave();
            }

            //Daten ergänzen
            errorDescription = string.Format(CultureInfo.InvariantCulture, errorDescription, ktoSys, steuercode);

            // The date suffix is added only for a real validity date, not for the 1900 base date
            // or earlier.
            if (gueltigAb > new DateTime(1900, 01, 01))
            {
                errorDescription += ", ";
                errorDescription += gueltigAb.ToShortDateString();
            }
            throw new FestkontoNotFoundException(1106, string.Format(CultureInfo.InvariantCulture, Resources.FestkontoNotFoundError, errorDescription));
        }

        private static bool TryGetFestkontoErrorDescription(int ktoSys, ref string errorDescription)
        {
            try
            {
                // ResourceManager.GetString returns null for a missing key rather than throwing,
                // so errorDescription can come back null; callers test it with IsNullOrEmpty.
                errorDescription = Resources.ResourceManager.GetString(string.Format(CultureInfo.InvariantCulture, "FestkontoError_{0}", ktoSys));
                return true;
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// If the group is cached but invalid, the first pass fails, the group is removed, and the
        /// second pass loads it and ends. If it is not cached, the first pass loads it and a
        /// failure ends the loop at once, leaving the group removed so the next call loads it
        /// again.
        /// </summary>
        private Konto GetFestkontoInternal(short ktoSys, int periode, short steuercode)
        {
            Konto festKonto = null;

            FestkontoList festkontoList = null;
            bool needsLoad = false;
            bool hasAlreadyTriedToLoad = false;
            if (_festkontenListCollection.Contains(ktoSys, steuercode))
            {
                festkontoList = _festkontenListCollection[ktoSys, steuercode];
            }
            else
            {
                //Festkonto fehlt
                needsLoad = true;
            }

            do
            {
                if (needsLoad)
                {
                    LoadFestkonto(ktoSys, steuercode);
                    festkontoList = _festkontenListCollection[ktoSys, steuercode];
                    needsLoad = false;
                    hasAlreadyTriedToLoad = true;
                }
                else
                {
                    // A pass that used the cache clears the flag, so an invalid cached result gets
                    // exactly one reload.
                    hasAlreadyTriedToLoad = false;
                }

                festKonto = GetFestkontoForPeriode(festkontoList, periode);
                if (!festKonto.IsValid)
                {
                    // Ungültiges Festkonto: aus der Kollektion entfernen und einmal neu laden
                    needsLoad = true;
                    // Removing the group makes LoadFestkonto's fresh list the only entry for this
                    // key on the next pass.
                    _festkontenListCollection.Remove(ktoSys, steuercode);
                }
            } while (!festKonto.IsValid && !hasAlreadyTriedToLoad);
            return festKonto;
        }

        private Konto GetFestkontoForPeriode(FestkontoList festkontoList, int periode)
        {
            // Period 0 maps to the 1900 base date, so only entries valid from that date or earlier
            // match; other periods use the date from Periode2DateFirst.
            DateTime datePeriode = (periode == 0) ? new DateTime(1900, 01, 01) : _periodenManager.Perioden.Periode2DateFirst(periode);
            return festkontoList.GetByDate(datePeriode);
        }
    }
}
