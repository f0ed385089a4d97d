/*
 * Wraps a single period record from the current, planning or archive period tables and exposes its
 * year, period number, labels, start date and lock flag through one type. Each property tests the
 * runtime type of the stored record and reads the matching field, with the planning type as the
 * fallback branch. PeriodenWert combines year and period number and serves as the item key in
 * PeriodenCollection. BeginnIsValidDate guards Beginn, whose underlying field is nullable.
 */
using System;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    public class Periode
    {
        /// <summary>
        /// Holds exactly the record passed to one of the three constructors and is not reassigned
        /// afterwards.
        /// </summary>
        private object _periodeImplementation;

        public Periode(MandantenPeriodenItem item)
        {
            _periodeImplementation = item;
        }

        public Periode(MandantenPeriodenPlanungItem item)
        {
            _periodeImplementation = item;
        }

        public Periode(MandantenPeriodenArchivItem item)
        {
            _periodeImplementation = item;
        }

        /// <summary>
        /// Returns the raw record as object; callers must test its concrete type themselves.
        /// </summary>
        public object PeriodeImplementation => _periodeImplementation;

        public Int16 Jahr
        {
            get
            {
                // Current and archive records are tested explicitly and anything else is cast to
                // the planning type. A null record is cast successfully and then fails with a
                // NullReferenceException on the member access.
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ((MandantenPeriodenItem)_periodeImplementation).Jahr;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ((MandantenPeriodenArchivItem)_periodeImplementation).Jahr;
                }
                return ((MandantenPeriodenPlanungItem)_periodeImplementation).Jahr;
            }
        }

        public Int16 PeriodeImJahr
        {
            get
            {
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ((MandantenPeriodenItem)_periodeImplementation).Periode;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ((MandantenPeriodenArchivItem)_periodeImplementation).Periode;
                }
                return ((MandantenPeriodenPlanungItem)_periodeImplementation).Periode;
            }
        }

        /// <summary>
        /// Built anew on each read from Jahr and PeriodeImJahr. PeriodenCollection stores it as the
        /// key when the item is added, so year and period must not change afterwards.
        /// </summary>
        public PeriodenWert PeriodenWert => new PeriodenWert(Jahr, PeriodeImJahr);

        public string BezeichnungPeriode
        {
            get
            {
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ((MandantenPeriodenItem)_periodeImplementation).BezeichnungPeriode;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ((MandantenPeriodenArchivItem)_periodeImplementation).BezeichnungPeriode;
                }
                return ((MandantenPeriodenPlanungItem)_periodeImplementation).BezeichnungPeriode;
            }
        }

        public string BezeichnungJahr
        {
            get
            {
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ((MandantenPeriodenItem)_periodeImplementation).BezeichnungJahr;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ((MandantenPeriodenArchivItem)_periodeImplementation).BezeichnungJahr;
                }
                return ((MandantenPeriodenPlanungItem)_periodeImplementation).BezeichnungJahr;
            }
        }

        public string BezeichnungKurz
        {
            get
            {
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ((MandantenPeriodenItem)_periodeImplementation).BezeichnungKurz;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ((MandantenPeriodenArchivItem)_periodeImplementation).BezeichnungKurz;
                }
                return ((MandantenPeriodenPlanungItem)_periodeImplementation).BezeichnungKurz;
            }
        }

        public DateTime Beginn
        {
            get
            {
                // The nullable Beginn field goes straight to ConversionHelper.ToDateTime, even
                // when it has no value. Check BeginnIsValidDate before relying on the result.
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return ConversionHelper.ToDateTime(((MandantenPeriodenItem)_periodeImplementation).Beginn);
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    return ConversionHelper.ToDateTime(((MandantenPeriodenArchivItem)_periodeImplementation).Beginn);
                }
                return ConversionHelper.ToDateTime(((MandantenPeriodenPlanungItem)_periodeImplementation).Beginn);
            }
        }

        public bool IsGesperrt
        {
            get
            {
                // Current and archive flags go through Convert.ToBoolean. Planning records fail
                // both type tests, so they always report unlocked.
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    return Convert.ToBoolean(((MandantenPeriodenItem)_periodeImplementation).Gesperrt);
                }
                return _periodeImplementation is MandantenPeriodenArchivItem && Convert.ToBoolean(((MandantenPeriodenArchivItem)_periodeImplementation).Gesperrt);
            }
        }

        public bool BeginnIsValidDate
        {
            get
            {
                // Starts as "no start date", so a record of any other type reports invalid. The
                // three ifs are independent, and only the one matching the record's type changes
                // the flag.
                var BeginNullable = true;
                if (_periodeImplementation is MandantenPeriodenItem)
                {
                    BeginNullable = !((MandantenPeriodenItem)_periodeImplementation).Beginn.HasValue;
                }
                if (_periodeImplementation is MandantenPeriodenArchivItem)
                {
                    BeginNullable = !((MandantenPeriodenArchivItem)_periodeImplementation).Beginn.HasValue;
                }
                if (_periodeImplementation is MandantenPeriodenPlanungItem)
                {
                    BeginNullable = !((MandantenPeriodenPlanungItem)_periodeImplementation).Beginn.HasValue;
                }
                // A missing start date returns false before Beginn is read, so the conversion
                // helper never receives a null here. Otherwise the converted date is checked with
                // DateTimeHelper.IsValidDate.
                if (BeginNullable)
                {
                    return false;
                }
                return DateTimeHelper.IsValidDate(Beginn);
            }
        }
    }
}
