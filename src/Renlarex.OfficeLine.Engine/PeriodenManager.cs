using System;
using System.Collections.ObjectModel;
using System.Globalization;

using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// PeriodenManager
    /// </summary>
    public class PeriodenManager : IStatusBoundObject
    {
        #region Fields

        private readonly MainDevice _device;
        private readonly IMultiUserContext _multiUserContext;
        private readonly short _mandantID;
        private readonly PropertyManager _propertyManager;

        private bool _loaded;

        private PeriodenCollection _perioden;
        private PeriodenCollection _periodenPlanung;
        private PeriodenCollection _periodenGesamt;
        private PeriodenCollection _periodenInclusiveArchiv;

        private string _notificationKey;

        #endregion

        #region Constructor

        public PeriodenManager(MainDevice device, short mandantId, PropertyManager propertyManager, IMultiUserContext multiUserContext)
        {
            _device = device;
            _mandantID = mandantId;
            _multiUserContext = multiUserContext;

            _propertyManager = propertyManager;

            // The subscription must exist before the first InternalLoad, because that method
            // queries with _notificationKey.
            SetNotification();
        }

        #endregion

        #region IStatusBoundObject Members

        public void Reset(StatusBinding statusBinding)
        {
            // Each flag is checked separately, so a single call can both drop the data and renew
            // the subscription.
            if ((statusBinding & StatusBinding.Data) == StatusBinding.Data)
                InternalReset();

            if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
                SetNotification();
        }

        #endregion

        public void Load()
        {
            InternalLoad();
        }

        private void SetNotification()
        {
            _notificationKey = NotificationHandler.Current.Subscribe(_multiUserContext, "Perioden");
        }

        private void InternalLoad()
        {
            // This runs before the _loaded check and passes InternalReset as the callback, so a
            // change to "Perioden" reported for another user can clear the cache and trigger a
            // reload below. If it ran after the early return, loaded data would never be
            // refreshed.
            NotificationHandler.Current.Query(_notificationKey, InternalReset);

            if (_loaded)
                return;

            var queryParams = new QueryParameterList();

            queryParams.AddClauseParameter("Mandant", _mandantID);
            queryParams.AddOrderByParameter("Jahr", OrderByParameterType.Ascending);
            queryParams.AddOrderByParameter("Periode", OrderByParameterType.Ascending);

            var mandantenperioden = _device.Entities.MandantenPerioden.GetList(queryParams);

            queryParams = new QueryParameterList();
            queryParams.AddClauseParameter("Mandant", _mandantID);
            queryParams.AddOrderByParameter("Jahr", OrderByParameterType.Ascending);
            queryParams.AddOrderByParameter("Periode", OrderByParameterType.Ascending);

            var mandantenperiodenPlanung = _device.Entities.MandantenPeriodenPlanung.GetList(queryParams);

            _perioden = PeriodenCollection.Create(_propertyManager, mandantenperioden);
            _periodenPlanung = PeriodenCollection.CreatePlanung(_propertyManager, mandantenperiodenPlanung);
            // PeriodenGesamt combines operative and planning periods. GetPeriodeItem looks up
            // captions there.
            _periodenGesamt = PeriodenCollection.CreateAll(_propertyManager, mandantenperioden,
                mandantenperiodenPlanung);

            // Reuses the parameters of the planning query, so the archive is filtered by the same
            // Mandant and sorted by Jahr and Periode.
            var archivPerioden = _device.Entities.MandantenPeriodenArchiv.GetList(queryParams);
            _periodenInclusiveArchiv = PeriodenCollection.CreateInclusiveArchiv(_propertyManager, mandantenperioden,
                archivPerioden);

            _loaded = true;
        }

        private void InternalReset()
        {
            // Clearing the collections and dropping _loaded makes the next property access reload
            // everything from the device.
            if (_perioden != null)
                _perioden.Clear();

            if (_periodenPlanung != null)
                _periodenPlanung.Clear();

            if (_periodenGesamt != null)
                _periodenGesamt.Clear();

            _loaded = false;
        }

        #region Properties

        /// <summary>
        /// Alle operativen Perioden
        /// </summary>
        /// <value>The perioden.</value>
        public PeriodenCollection Perioden
        {
            get
            {
                // Every access goes through InternalLoad, so pending multi-user changes are picked
                // up before the collection is returned.
                InternalLoad();
                return _perioden;
            }
        }

        /// <summary>
        /// Alle Perioden der Planung
        /// </summary>
        /// <value>The perioden planung.</value>
        public PeriodenCollection PeriodenPlanung
        {
            get
            {
                InternalLoad();
                return _periodenPlanung;
            }
        }

        /// <summary>
        /// Alle operativen + Periode der Planung
        /// </summary>
        /// <value>The perioden gesamt.</value>
        public PeriodenCollection PeriodenGesamt
        {
            get
            {
                InternalLoad();
                return _periodenGesamt;
            }
        }

        /// <summary>
        /// Alle operativen + Perioden der Planung + Archiv-Perioden
        /// </summary>
        public PeriodenCollection PeriodenInclusiveArchiv
        {
            get
            {
                InternalLoad();
                return _periodenInclusiveArchiv;
            }
        }

        #endregion

        /// <summary>
        /// Berechnet den Abstand (Offset) zwischen zwei Perioden
        /// </summary>
        /// <param name="periodeValueLwb">Periode als Value Untergrenze</param>
        /// <param name="periodeValueUpb">Periode als Value Obergrenze</param>
        /// <returns>Eine short Wert, der die Anzahl der Perioden zeigt</returns>
        public short PeriodeDiff(int periodeValueLwb, int periodeValueUpb, bool operativePeriodenOnly)
        {
            // The int overloads convert to PeriodenWert through the explicit cast and then
            // delegate.
            return PeriodeDiff((PeriodenWert)periodeValueLwb, (PeriodenWert)periodeValueUpb, operativePeriodenOnly);
        }

        /// <summary>
        /// Berechnet den Abstand (Offset) zwischen zwei Perioden
        /// </summary>
        /// <param name="periodeLwb">Periode Untergrenze</param>
        /// <param name="periodeUpb">Periode Obergrenze</param>
        /// <returns>Eine short Wert, der die Anzahl der Perioden zeigt</returns>
        public short PeriodeDiff(PeriodenWert periodeLwb, PeriodenWert periodeUpb, bool operativePeriodenOnly)
        {
            var periodenImJahr = PeriodenProJahr(operativePeriodenOnly);
            var diffJahre = periodeUpb.Jahr - periodeLwb.Jahr;
            // Counts the periods left in the lower year (including the lower one) plus the periods
            // up to the upper one in its year. The upper period is capped at periodenImJahr so
            // periods beyond the chosen count do not inflate the result.
            var diffPerioden = periodenImJahr - periodeLwb.PeriodeImJahr + 1 + Math.Min(periodeUpb.PeriodeImJahr,
                periodenImJahr);
            // Example with 12 periods per year: 2020/11 to 2021/2 gives diffJahre 1 and
            // diffPerioden 12-11+1+2 = 4, so the result is 0*12+4-1 = 3. In the same year, 2021/3
            // to 2021/5 gives diffPerioden 15 and a result of -12+15-1 = 2. Convert.ToInt16 throws
            // OverflowException above 32767.
            return Convert.ToInt16((diffJahre - 1) * periodenImJahr + diffPerioden - 1);
        }

        /// <summary>
        /// Rechnet auf die übergebene Periode die Anzahl der angegebenen Perioden dazu oder zieht sie ab
        /// </summary>
        /// <param name="anzahl">Anzahl der Perioden, die addiert oder (negativ) abgezogen werden sollen</param>
        /// <param name="periodeValue">Periode</param>
        /// <returns></returns>
        public int PeriodeAdd(int anzahl, int periodeValue, bool operativePeriodenOnly)
        {
            // Returns the packed Value of the computed PeriodenWert.
            return PeriodeAdd(anzahl, (PeriodenWert)periodeValue, operativePeriodenOnly).Value;
        }

        /// <summary>
        /// Rechnet auf die übergebene Periode die Anzahl der angegebenen Perioden dazu oder zieht sie ab
        /// </summary>
        /// <param name="anzahl">Anzahl der Perioden, die addiert oder (negativ) abgezogen werden sollen</param>
        /// <param name="periode">Periode</param>
        /// <returns></returns>
        public PeriodenWert PeriodeAdd(int anzahl, PeriodenWert periode, bool operativePeriodenOnly)
        {
            var periodenImJahr = PeriodenProJahr(operativePeriodenOnly);
            // Adding the position within the year first turns the offset into an absolute period
            // count relative to the start of periode.Jahr.
            anzahl = anzahl + periode.PeriodeImJahr;

            var j = anzahl / periodenImJahr; // Jahre
            var p = anzahl % periodenImJahr; // Perioden

            // Going back before the start of the year: the division truncates towards zero, so a
            // negative remainder is moved into the previous year. Example with 12 per year:
            // 2020/3 minus 5 gives -2, which becomes j -1 and p 10, that is 2019/10.
            if (p < 0)
            {
                p += periodenImJahr;
                j--;
            }

            // A remainder of 0 means the last period of the previous year, not period 0. Example
            // with 12 per year: 2020/10 plus 2 gives 12, so j is 1 and p is 0, which becomes j 0
            // and p 12, that is 2020/12. By contrast, 2020/11 plus 3 gives 14, so j is 1 and p is
            // 2, that is 2021/2.
            if (p == 0)
            {
                p = periodenImJahr;
                j--;

            }

            return new PeriodenWert(periode.Jahr + j, p);
        }

        /// <summary>
        /// Liefert die aktuelle Periode für das angegebene Jahr zurück
        /// </summary>
        /// <param name="date"></param>
        /// <param name="jahr"></param>
        /// <returns></returns>
        public PeriodenWert PeriodeCurrent(DateTime date, int jahr)
        {
            var periode = PeriodeAktuell;

            // A current period of 0 or one from another year is not used. The date is mapped
            // instead, and if that also falls outside jahr, the first period of jahr is returned.
            if (periode.Value == 0 || periode.Jahr != jahr)
            {
                periode = Perioden.Date2Periode(date);

                if (periode.Jahr == jahr)
                    return periode;
                else
                    return new PeriodenWert(jahr, 1);
            }

            return periode;
        }

        /// <summary>
        /// Liefert die erste Periode für ein Jahr zurück
        /// </summary>
        public PeriodenWert PeriodeFirst(int jahr)
        {
            foreach (Periode perode in this.Perioden)
            {
                // Locked periods are skipped. The result is the first unlocked period of the year,
                // in the year/period order in which Perioden was loaded.
                if (perode.Jahr == jahr && !perode.IsGesperrt)
                    return perode.PeriodenWert;
            }

            // Value 0 means the year has no unlocked period. Callers must check for it.
            return new PeriodenWert(0);
        }

        /// <summary>
        /// Liefert die erste oder die aktuelle Periode für ein Jahr zurück
        /// </summary>
        public PeriodenWert PeriodeRecent(int jahr)
        {
            var first = PeriodeFirst(jahr);
            var current = PeriodeAktuell;

            // The current period is used only if it lies in the same year after the first unlocked
            // period, and only if such a first period exists. Otherwise the first period, possibly
            // 0, is returned.
            if (current.Jahr == jahr && current > first && first.Value != 0)
                return current;

            return first;
        }

        /// <summary>
        /// Liefert die letzte Periode zurück
        /// </summary>
        public Periode PeriodeLast
        {
            // Relies on the ascending Jahr/Periode load order. If there are no periods, Count - 1
            // is -1 and the indexer fails.
            get { return Perioden[Perioden.Count - 1]; }
        }

        /// <summary>
        /// Liefert einen Text der beiden Perioden als Periode und Jahr zurück
        /// </summary>
        /// <param name="periode">int Periode</param>
        /// <param name="periodeUpb">int Periode Upb</param>
        public string PeriodeCaption(int periode, int periodeUpb)
        {
            return PeriodeCaption((PeriodenWert)periode, (PeriodenWert)periodeUpb);
        }

        /// <summary>
        /// Liefert einen Text der beiden Perioden als Periode und Jahr zurück
        /// </summary>
        /// <param name="periode">Periode</param>
        public string PeriodeCaption(int periode)
        {
            return PeriodeCaption((PeriodenWert)periode);
        }

        //<summary>
        //Liefert einen Text der beiden Perioden als Periode und Jahr zurück
        //</summary>
        //<param name="periode">Periode</param>
        //<param name="periodeUpb">Periode Upb</param>
        public string PeriodeCaption(PeriodenWert periode, PeriodenWert periodeUpb)
        {
            // Both ends are resolved even when periodeUpb is 0. GetPeriodeItem then builds a
            // placeholder item for it instead of failing.
            var periodeItemLwb = GetPeriodeItem(periode);
            var periodeItemUpb = GetPeriodeItem(periodeUpb);

            // An upper bound of 0 or equal to the lower bound is treated as a single period: "name
            // year".
            if (periodeUpb.Value == 0 || periode == periodeUpb)
                return periodeItemLwb.BezeichnungPeriode + " " + periodeItemLwb.BezeichnungJahr;

            // A range that covers a whole year, from period 1 or lower up to at least the number
            // of periods in that year, is shown as the fiscal year instead of a range.
            if (periode.Jahr == periodeUpb.Jahr && periode.PeriodeImJahr <= 1 && periodeUpb.PeriodeImJahr >= Perioden.PeriodeCount(periodeUpb.Jahr, false))
                return Engine.Properties.Resources.Geschaeftsjahr + " " + periodeItemUpb.BezeichnungJahr;

            // If both ends share the same year caption (case-insensitive), the year is written
            // once: "P1 - P2 Year". Otherwise each end carries its own year.
            if (periodeItemLwb.BezeichnungJahr.EqualsIgnCase(periodeItemUpb.BezeichnungJahr))
                return string.Format(CultureInfo.InvariantCulture, "{0} - {1} {2}",
                    periodeItemLwb.BezeichnungPeriode, periodeItemUpb.BezeichnungPeriode, periodeItemUpb.BezeichnungJahr);
            else
                return string.Format(CultureInfo.InvariantCulture, "{0} {1} - {2} {3}",
                    periodeItemLwb.BezeichnungPeriode, periodeItemLwb.BezeichnungJahr,
                    periodeItemUpb.BezeichnungPeriode, periodeItemUpb.BezeichnungJahr);
        }

        /// <summary>
        /// Liefert einen Text für einen Periodenwert im Format "Periodenname + Jahr"
        /// </summary>
        /// <param name="periode">Periodenwert</param>
        public string PeriodeCaption(PeriodenWert periode)
        {
            // A 0 upper bound makes the two-argument overload produce the single-period caption.
            return PeriodeCaption(periode, new PeriodenWert(0));
        }

        /// <summary>
        /// Liefert einen Text der beiden Perioden als Kurzbezeichnung zurück
        /// </summary>
        /// <param name="periode">Periode</param>
        /// <param name="periodeUpb">Periode Upb</param>
        public string PeriodeCaptionShort(int periode, int periodeUpb)
        {
            return PeriodeCaptionShort((PeriodenWert)periode, (PeriodenWert)periodeUpb);
        }

        /// <summary>
        /// Liefert die Kurzbezeichnung zur übergebenen Nummer
        /// </summary>
        public string PeriodeCaptionShort(int periode)
        {
            return PeriodeCaptionShort((PeriodenWert)periode);
        }

        /// <summary>
        /// Liefert einen Text der beiden Perioden als Kurzbezeichnung zurück
        /// </summary>
        /// <param name="periode">Periode</param>
        /// <param name="periodeUpb">Periode Upb</param>
        public string PeriodeCaptionShort(PeriodenWert periode, PeriodenWert periodeUpb)
        {
            var periodeItemLwb = GetPeriodeItem(periode);
            var periodeItemUpb = GetPeriodeItem(periodeUpb);

            // Unlike PeriodeCaption, a 0 in either bound gives only the short caption of the lower
            // period.
            if (periode.Value == 0 || periodeUpb.Value == 0)
                return periodeItemLwb.BezeichnungKurz;

            if (periode.Jahr == periodeUpb.Jahr && periode.PeriodeImJahr <= 1 && periodeUpb.PeriodeImJahr >= Perioden.PeriodeCount(periodeUpb.Jahr, false))
                return periodeItemUpb.BezeichnungJahr;

            // Across years, both ends are written with their year. Within one year, the year is
            // written once, at the end, from the upper bound.
            if (periode.Jahr != periodeUpb.Jahr)
                return string.Format(CultureInfo.InvariantCulture, "{0} {1} - {2} {3}",
                    periodeItemLwb.BezeichnungKurz, periodeItemLwb.BezeichnungJahr,
                    periodeItemUpb.BezeichnungKurz, periodeItemUpb.BezeichnungJahr);

            return string.Format(CultureInfo.InvariantCulture, "{0} - {1} {2}",
                periodeItemLwb.BezeichnungKurz, periodeItemUpb.BezeichnungKurz, periodeItemUpb.BezeichnungJahr);
        }

        /// <summary>
        /// Liefert einen Text für einen Periodenwert
        /// </summary>
        /// <param name="periode">Periodenwert</param>
        public string PeriodeCaptionShort(PeriodenWert periode)
        {
            // A 0 upper bound makes the two-argument overload return only the short caption.
            return PeriodeCaptionShort(periode, new PeriodenWert(0));
        }

        /// <summary>
        /// Liefert einen aufbereiteten String der Periode zurück
        /// </summary>
        /// <param name="periode"></param>
        public string FormatPeriode(int periode)
        {
            return FormatPeriode((PeriodenWert)periode);
        }

        /// <summary>
        /// Liefert einen aufbereiteten String der Periode zurück
        /// </summary>
        /// <param name="periodenWert"></param>
        public String FormatPeriode(PeriodenWert periodenWert)
        {
            return periodenWert.ToString();
        }

        /// <summary>
        /// Liefert die Anzahl der Perioden pro Jahr zurück
        /// </summary>
        public int PeriodenProJahr(bool operativePeriodenOnly)
        {
            // The operative count and the total count, which includes planning periods, come from
            // the properties for all users. Diff and Add calculations depend on this choice.
            if (operativePeriodenOnly)
                return _propertyManager.PropertiesAllUsers.AnzahlPeriodenOperativ;
            else
                return _propertyManager.PropertiesAllUsers.AnzahlPeriodenTotal;
        }

        /// <summary>
        /// Liefert die aktuelle Periode im Jahr 1-13
        /// </summary>
        public PeriodenWert PeriodeAktuell
        {
            // The stored value is converted into a PeriodenWert. A value of 0 stands for "no
            // current period" in PeriodeCurrent.
            get { return (PeriodenWert)_propertyManager.PropertiesAllUsers.AktuellePeriode; }
        }

        #region Methods

        private Periode GetPeriodeItem(PeriodenWert periodenWert)
        {
            // Known periods, operative or planning, get their stored captions.
            if (PeriodenGesamt.Contains(periodenWert))
                return ((KeyedCollection<PeriodenWert, Periode>)PeriodenGesamt)[periodenWert];

            //Planungs Perioden haben nicht immer ein BezeichnungJahr
            var periodeItem = _device.Entities.MandantenPerioden.Create((short)periodenWert.Jahr, (short)periodenWert.PeriodeImJahr, _mandantID);
            // Otherwise a placeholder entity is built with captions made from the numbers:
            // "Periode n", the year, and n as the short caption. It is only returned, not added to
            // any collection.
            periodeItem.BezeichnungPeriode = "Periode " + periodenWert.PeriodeImJahr.ToString(CultureInfo.InvariantCulture);
            periodeItem.BezeichnungJahr = periodenWert.Jahr.ToString(CultureInfo.InvariantCulture);
            periodeItem.BezeichnungKurz = periodenWert.PeriodeImJahr.ToString(CultureInfo.InvariantCulture);
            return new Periode(periodeItem);
        }

        #endregion
    }
}
