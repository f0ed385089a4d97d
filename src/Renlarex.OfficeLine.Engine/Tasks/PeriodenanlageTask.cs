/*
 * Base for tasks that create planning periods: ExecutePeriodenanlagePlanung creates and saves one
 * MandantenPeriodenPlanungItem per period for every year after lastYearOld up to lastYearNew, and
 * reports progress through TaskBase's meter events. beginnDatum is passed by ref and advanced one
 * year per loop, so the caller gets back the start date after the last created year.
 */
using System;
using System.Text;

using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine.Tasks
{
    /// <summary>
    /// The task creates Buchungsperioden for a financial year depending on the Periodenart.
    /// </summary>
    public abstract class PeriodenanlageTask : TaskBase
    {
        protected const int MonthInQuarter = 3;

        protected PeriodenanlageTask(Mandant mandant)
            : base(mandant)
        {

        }

        protected void ExecutePeriodenanlagePlanung(bool meterInit, short lastYearOld, short lastYearNew, ref DateTime beginnDatum, short anzahlOperativePerioden)
        {
            // Max steps equals the number of saved items, one RaiseMeterUpdate each; e.g. 4
            // periods for years 2021 to 2022 gives 8.
            if (meterInit)
                RaiseMeterInit(this, new TaskMeterInitEventArgs(Properties.Resources.PlanungsperiodenAnlegenInfo, anzahlOperativePerioden * (lastYearNew - lastYearOld)));

            // If lastYearNew is not greater than lastYearOld, no year is processed and nothing is
            // saved.
            for (short jahr = (short)(lastYearOld + 1); jahr <= lastYearNew; jahr++)
            {
                for (short periode = 1; periode <= anzahlOperativePerioden; periode++)
                {
                    //create mandant period
                    MandantenPeriodenPlanungItem mpp = new MandantenPeriodenPlanungItem(jahr, periode, this.Mandant.Id);
                    mpp.Adapter = this.Mandant.MainDevice.Entities.Adapter;

                    //initialize values
                    switch (anzahlOperativePerioden)
                    {
                        // Only 4 and 12 set names and dates; any other count still saves an item
                        // per period with these fields unset. Example: beginnDatum 1 Jul, periode
                        // 2 gives Beginn 1 Oct and Ende 31 Dec.
                        case 4:
                            mpp.BezeichnungPeriode = Properties.Resources.BezeichnungQuartalFormat(periode);
                            mpp.BezeichnungJahr = ConversionHelper.ToString(jahr);
                            mpp.BezeichnungKurz = Properties.Resources.KurzbezeichnungQuartalFormat(periode);
                            mpp.Beginn = beginnDatum.AddMonths((periode - 1) * MonthInQuarter);
                            mpp.Ende = beginnDatum.AddMonths(periode * MonthInQuarter).AddDays(-1);
                            break;
                        case 12:
                            // (periode + Month - 2) % 12 is the zero-based calendar month of this
                            // period; e.g. beginnDatum in April, periode 10 gives (10+2)%12 = 0,
                            // January, so id 211 here and 231 below.
                            mpp.BezeichnungPeriode = Properties.Resources.GetString(ConversionHelper.ToInt16(211 + ((periode + beginnDatum.Month - 2) % 12)));
                            // Unlike quarters, the year label comes from the period's own start
                            // month, so Jan–Mar of a year starting in April carry the next
                            // calendar year.
                            mpp.BezeichnungJahr = ConversionHelper.ToString(beginnDatum.AddMonths(periode - 1).Year);
                            mpp.BezeichnungKurz = Properties.Resources.GetString(ConversionHelper.ToInt16(231 + ((periode + beginnDatum.Month - 2) % 12)));
                            mpp.Beginn = beginnDatum.AddMonths(periode - 1);
                            mpp.Ende = beginnDatum.AddMonths(periode).AddDays(-1);
                            break;
                    }

                    //save period
                    mpp.Save();

                    RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
                }

                //next year
                beginnDatum = beginnDatum.AddYears(1);
            }

            // The meter is removed only if this call opened it; otherwise TaskBase.Execute removes
            // any meter still open after Run.
            if (meterInit)
                RaiseMeterRemove(this, EventArgs.Empty);
        }
    }
}
