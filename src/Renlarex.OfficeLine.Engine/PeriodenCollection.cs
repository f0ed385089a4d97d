/*
 * Keeps a mandant's accounting periods keyed by year and period number and translates between
 * dates and periods. The static factories fill a collection from the current, planning or archive
 * period sets. The lookups walk the items by position and take the first match from the front or
 * from the back, so they rely on items being added in ascending period order. The mandant's
 * property manager supplies the number of operative periods per year, which sets the length of the
 * last period when no later start date exists. One AccountingYearInfo is cached per calendar day
 * of the requested date and dropped by Clear.
 */
using System;
using System.Collections.ObjectModel;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    public class PeriodenCollection : KeyedCollection<PeriodenWert, Periode>
    {
        /// <summary>
        /// Used only to read AnzahlPeriodenOperativ when extending the last period's end date.
        /// </summary>
        private readonly PropertyManager _mandantProperties;
        /// <summary>
        /// Cache for GetAccountingYearInfo. It is null until first use and again after Clear.
        /// </summary>
        private AccountingYearInfo _currentAccountingYearInfo;

        internal static PeriodenCollection Create
            (PropertyManager mandantProperties, MandantenPeriodenSet periodenSet)
        {
            var collection = new PeriodenCollection(mandantProperties);

            foreach (var dataEntityItem in periodenSet)
            {
                // Add throws ArgumentException if two records share the same year and period,
                // because the collection is keyed by PeriodenWert.
                collection.Add(new Periode(dataEntityItem));
            }

            return collection;
        }

        internal static PeriodenCollection CreatePlanung
            (PropertyManager mandantProperties, MandantenPeriodenPlanungSet periodenSetPlanung)
        {
            var collection = new PeriodenCollection(mandantProperties);

            foreach (var dataEntityItem in periodenSetPlanung)
            {
                collection.Add(new Periode(dataEntityItem));
            }

            return collection;
        }

        internal static PeriodenCollection CreateAll(PropertyManager mandantProperties,
            MandantenPeriodenSet periodenSet, MandantenPeriodenPlanungSet periodenSetPlanung)
        {
            var collection = new PeriodenCollection(mandantProperties);

            foreach (var dataEntityItem in periodenSet)
            {
                collection.Add(new Periode(dataEntityItem));
            }

            // Planning periods go after the current ones. A planning record with the same year and
            // period as a current record makes Add throw.
            foreach (var dataEntityItem in periodenSetPlanung)
            {
                collection.Add(new Periode(dataEntityItem));
            }

            return collection;
        }

        internal static PeriodenCollection CreateInclusiveArchiv(PropertyManager mandantProperties, MandantenPeriodenSet periodenSet, MandantenPeriodenArchivSet periodenSetArchiv)
        {
            var collection = new PeriodenCollection(mandantProperties);

            // Archive periods are added first, so they come before the current ones in position
            // order, which the positional scans below depend on.
            foreach (var dataEntityItem in periodenSetArchiv)
            {
                collection.Add(new Periode(dataEntityItem));
            }

            foreach (var dataEntityItem in periodenSet)
            {
                collection.Add(new Periode(dataEntityItem));
            }

            return collection;
        }

        internal PeriodenCollection(PropertyManager mandantProperties)
        {
            _mandantProperties = mandantProperties;
        }

        internal new void Clear()
        {
            // Drops the cached year info so it is not served for periods that were removed. This
            // hides the base Clear, so only calls through a PeriodenCollection reference reset the
            // cache.
            _currentAccountingYearInfo = null;
            base.Clear();
        }

        protected override PeriodenWert GetKeyForItem(Periode item)
        {
            // The key is taken once when the item is added. A period whose year or number changed
            // later would still be found under its old key.
            return item.PeriodenWert;
        }

        public AccountingYearInfo GetAccountingYearInfo(DateTime date)
        {
            // Reuses the cached info when the requested date falls on the same calendar day as the
            // last resolved date, ignoring time of day. A different day recomputes every value.
            if (_currentAccountingYearInfo == null || !_currentAccountingYearInfo.DateLastResolved.Date.Equals(date.Date))
            {
                var accountingYear = Date2Periode(date);

                // All bounds come from the year of the period containing the date. For example, a
                // date in 2024 takes its past-year values from the 2023 periods, and each value is
                // 0 if that year has no periods.
                _currentAccountingYearInfo = new AccountingYearInfo(accountingYear)
                                                       	{
                                                       		DateLastResolved = date,
                                                       		CurrentYearFirstPeriod = FirstPeriodeValue(accountingYear.Jahr),
                                                       		CurrentYearFirstPeriodOperational = FirstPeriodeValue(accountingYear.Jahr, true),
                                                       		CurrentYearLastPeriod = LastPeriodeValue(accountingYear.Jahr),
                                                       		CurrentYearLastPeriodOperational = LastPeriodeValue(accountingYear.Jahr, true),
                                                       		PastYearFirstPeriod = FirstPeriodeValue(accountingYear.Jahr - 1),
                                                       		PastYearFirstPeriodOperational = FirstPeriodeValue(accountingYear.Jahr - 1, true),
                                                       		PastYearLastPeriod = LastPeriodeValue(accountingYear.Jahr - 1),
                                                       		PastYearLastPeriodOperational = LastPeriodeValue(accountingYear.Jahr - 1, true)
                                                       	};
            }
            return _currentAccountingYearInfo;
        }

        public Int16 PeriodeCount(int jahr, bool nurOperativ)
        {
            Int16 count = 0;

            foreach (var periode in this)
            {
                var currJahr = periode.Jahr;

                // Counts matching periods and stops at the first period of a later year, so a
                // year's periods must sit together before any later year. With nurOperativ, only
                // periods with a valid start date count.
                if (currJahr == jahr)
                {
                    if ((nurOperativ && periode.BeginnIsValidDate) || (!nurOperativ))
                    {
                        count++;
                    }
                }
                else if (currJahr > jahr)
                {
                    break;
                }
            }
            return count;
        }

        public Int16 PeriodeCount(int jahr)
        {
            return PeriodeCount(jahr, false);
        }

        public int LastPeriodeValue(int jahr, bool nurOperativ)
        {
            var count = PeriodeCount(jahr, nurOperativ);
            if (count > 0)
            {
                // Example: twelve periods in 2024 give 2024 * 1000 + 12 = 2024012. The value
                // matches the last period number only when periods are numbered 1 to count without
                // gaps.
                return jahr * 1000 + count;
            }
            return 0;
        }

        public int LastPeriodeValue(int jahr)
        {
            return LastPeriodeValue(jahr, false);
        }

        public int FirstPeriodeValue(int jahr, bool nurOperativ)
        {
            int retVal = 0;

            // Returns the key value of the first period of the year in position order, or 0 if the
            // year has none.
            foreach (var periode in this)
            {
                if (periode.Jahr == jahr)
                {
                    retVal = periode.PeriodenWert.Value;
                    break;
                }
            }
            return retVal;
        }

        public int FirstPeriodeValue(int jahr)
        {
            return FirstPeriodeValue(jahr, false);
        }

        public bool IsPeriodeLocked(PeriodenWert periodenWert)
        {
            // A period missing from the collection counts as locked. Planning periods report
            // unlocked through Periode.IsGesperrt.
            return (!Contains(periodenWert)) || this[periodenWert].IsGesperrt;
        }

        public bool IsPeriodeLocked(int periode)
        {
            // The int is converted through PeriodenWert's explicit conversion before the key
            // lookup.
            return IsPeriodeLocked((PeriodenWert)periode);
        }

        public PeriodenWert Date2Periode(DateTime date)
        {
			// Default when no start date fits: the first item's key, or period 1 of the date's
			// year for an empty collection. A date before every start therefore maps to the first
			// period.
			PeriodenWert periode = Count > 0 ? Items[0].PeriodenWert : new PeriodenWert(date.Year, 1);
			
			// Scans from the last item back and takes the first one whose valid start is on or
			// before the date. Example: with monthly starts of 1 Jan, 1 Feb and 1 Mar, a date of
			// 15 Feb stops at the February period.
			for (var i = Count - 1; i >= 0; i--)
            {
            	var currentPeriode = Items[i];

            	if (currentPeriode.BeginnIsValidDate && currentPeriode.Beginn <= date)
                {
					periode = currentPeriode.PeriodenWert;
                    break;
                }
            }
            return periode;
        }

        public DateTime Periode2DateLast(PeriodenWert periodenWert)
        {
            foreach (var periode in this)
            {
                // The first later period with a valid start ends this one on the day before that
                // start. For example, a next start of 1 Mar 2024 gives 29 Feb 2024.
                if (periode.PeriodenWert > periodenWert && periode.BeginnIsValidDate)
                {
                    return periode.Beginn.AddDays(-1);
                }
            }
            // No later start exists, so the end is computed from the period's own start plus one
            // period length.
            var lastDateOfLastPeriode = Periode2DateFirst(periodenWert);

            // The operative period count per year sets the length: 1 gives 12 months, 2 gives 6, 4
            // gives 3, 6 gives 2, any other value 1 month. Example: with four periods, a start of
            // 1 Oct 2024 plus 3 months is 1 Jan 2025, minus one day gives 31 Dec 2024.
            switch (_mandantProperties.PropertiesAllUsers.AnzahlPeriodenOperativ)
            {
                case 1:
                    lastDateOfLastPeriode = lastDateOfLastPeriode.AddMonths(12);
                    break;
                case 2:
                    lastDateOfLastPeriode = lastDateOfLastPeriode.AddMonths(6);
                    break;
                case 4:
                    lastDateOfLastPeriode = lastDateOfLastPeriode.AddMonths(3);
                    break;
                case 6:
                    lastDateOfLastPeriode = lastDateOfLastPeriode.AddMonths(2);
                    break;
                default:
                    lastDateOfLastPeriode = lastDateOfLastPeriode.AddMonths(1);
                    break;
            }
            return lastDateOfLastPeriode.AddDays(-1);
        }

        public DateTime Periode2DateLast(int periode)
        {
            return Periode2DateLast((PeriodenWert)periode);
        }

        public DateTime Periode2DateFirst(PeriodenWert periodenWert)
        {
            // Scans backward for the nearest period at or before the requested one, within the
            // same year, that has a valid start. A period without a start date therefore borrows
            // the start of an earlier period of that year, and NullDate is returned when none
            // qualifies.
            for (var i = Count - 1; i >= 0; i--)
            {
                var periode = Items[i];
				if (periode.PeriodenWert <= periodenWert && periode.Jahr == periodenWert.Jahr && periode.BeginnIsValidDate)
                {
					return periode.Beginn;
				}
            }
            return DateTimeHelper.NullDate;
        }

        public DateTime Periode2DateFirst(int periode)
        {
            return Periode2DateFirst((PeriodenWert)periode);
        }

        public DateTime Periode2Date(int periode, bool toLastDate)
        {
            return toLastDate ? Periode2DateLast(periode) : Periode2DateFirst(periode);
        }

        public DateTime Periode2Date(int periode)
        {
            return Periode2Date(periode, false);
        }

        public bool PeriodeExist(DateTime date)
        {
            // DateTime.MinValue marks "no valid start seen yet".
            DateTime min = DateTime.MinValue, max = DateTime.MinValue;
            

			// min ends as the first valid start in position order and max as the last.
			foreach (var periode in this)
            {
				if (periode.BeginnIsValidDate)
                {
                	if (min == DateTime.MinValue)
                	{
                		min = periode.Beginn;
                	}
                	max = periode.Beginn;
                }
            }

			// The covered range ends at the last start plus one period length, chosen as in
			// Periode2DateLast, and the range is half-open. Example: monthly periods starting Jan
			// 2023 through Dec 2024 accept dates from 1 Jan 2023 up to but not including 1 Jan
			// 2025.
			if (max != DateTime.MinValue && DateTimeHelper.IsDate(max))
            {
				switch (_mandantProperties.PropertiesAllUsers.AnzahlPeriodenOperativ)
                {
                    case 1:
						max = max.AddMonths(12);
                        break;
                    case 2:
						max = max.AddMonths(6);
                        break;
                    case 4:
						max = max.AddMonths(3);
                        break;
                    case 6:
						max = max.AddMonths(2);
                        break;
                    default:
						max = max.AddMonths(1);
                        break;
                }
				return min <= date && date < max;
			}
            // With no valid start date, no date counts as covered.
            return false;
        }

        public Periode LastValidPeriod
        {
            get
            {
                Periode lastValidPeriode = null;

                // Returns the last item with a valid start. If none has one, the loop leaves the
                // first item in the variable and returns it; the result is null only for an empty
                // collection.
                for (var i = Count - 1; i >= 0; i--)
                {
                    lastValidPeriode = Items[i];
                    if (lastValidPeriode.BeginnIsValidDate)
                    {
                        return lastValidPeriode;
                    }
                }
                return lastValidPeriode;
            }
        }

        /// <summary>
        /// Read-only positional access through Items. It hides the settable base indexer, so items
        /// cannot be replaced by index through a PeriodenCollection reference, while
        /// this[PeriodenWert] still looks up by key.
        /// </summary>
        public new Periode this[int index] => Items[index];
    }
}
