/*
 * Changes how many planning years follow a client's last period year. Run derives the old and new
 * last planning year and the start date of the next period. In one transaction it then either adds
 * planning periods through the inherited ExecutePeriodenanlagePlanung or deletes planning rows
 * beyond the new last year, and finally notifies other users. PlanungsjahreAlt and
 * PlanungsjahreNeu must be set before Run, for example through GenericParametersToProperties.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Engine.Tasks
{
    public class PlanungPeriodenanlageTask : PeriodenanlageTask
    {
        #region fields

        short _lastYearOld;
        short _lastYearNew;
        DateTime _beginnDatum;
        short _anzahlOperativePerioden;
        short _planungsjahreAlt;
        short _planungsjahreNeu;

        #endregion

        public short PlanungsjahreAlt
        {
            get { return _planungsjahreAlt; }
            set { _planungsjahreAlt = value; }
        }

        public short PlanungsjahreNeu
        {
            get { return _planungsjahreNeu; }
            set { _planungsjahreNeu = value; }
        }

        public PlanungPeriodenanlageTask(Mandant mandant) : base(mandant)
        {
        }

        protected override void Reset()
        {
            _lastYearOld = 0;
            _lastYearNew = 0;
            _beginnDatum = DateTimeHelper.NullDate;
            _anzahlOperativePerioden = 0;
        }

        protected override bool Run()
        {
            // The last entry of Perioden supplies the base year, so the list must not be empty. If
            // that year is Y and PlanungsjahreAlt is 2, _lastYearOld is Y+2.
            _lastYearOld = ConversionHelper.ToInt16(Mandant.PeriodenManager.Perioden[Mandant.PeriodenManager.Perioden.Count - 1].Jahr + _planungsjahreAlt);
            _lastYearNew = ConversionHelper.ToInt16(Mandant.PeriodenManager.Perioden[Mandant.PeriodenManager.Perioden.Count - 1].Jahr + _planungsjahreNeu);
            _anzahlOperativePerioden = Mandant.PropertyManager.PropertiesAllUsers.AnzahlPeriodenOperativ;
            // Mapping a far-future date to a period yields the last existing period overall; its
            // start date is then advanced by one period length below.
            _beginnDatum = Mandant.PeriodenManager.PeriodenGesamt.Periode2Date(
                (int)Mandant.PeriodenManager.PeriodenGesamt.Date2Periode(new DateTime(9999, 1, 1)));

            // With 4 operative periods each period spans a quarter; any other count is treated as
            // one month per period.
            if (_anzahlOperativePerioden == 4)
                _beginnDatum = _beginnDatum.AddMonths(3);
            else
                _beginnDatum = _beginnDatum.AddMonths(1);

            BeginTransaction();

            // Equal old and new counts also take the delete branch.
            if (_planungsjahreAlt < _planungsjahreNeu)
                ExecutePeriodenanlagePlanung(false, _lastYearOld, _lastYearNew, ref _beginnDatum, _anzahlOperativePerioden);
            else
                ExecutePeriodenloeschenPlanung();

            CommitTransaction();
            // The notification is sent after the commit, so other users only see committed
            // periods.
            Mandant.MultiUserServiceMain.TriggerNotification("Perioden");

            return true;
        }

        protected override void GenericParametersToProperties()
        {
            PlanungsjahreAlt = (short)GetGenericParameter("PlanungsjahreAlt");
            PlanungsjahreNeu = (short)GetGenericParameter("PlanungsjahreNeu");
        }

        protected override void PropertiesToGenericParameters()
        {
        }

        void ExecutePeriodenloeschenPlanung()
        {
            // The meter is set for three steps, one per DELETE below.
            RaiseMeterInit(this,
                new TaskMeterInitEventArgs(Properties.Resources.PlanungsperiodenLoeschenInfo, 3));

            IGenericCommand command = Mandant.MainDevice.GenericConnection.CreateSqlStringCommand();
            command.AppendInParameter("LastYaerNew", typeof(short), _lastYearNew);
            command.AppendInParameter("MandantID", typeof(short), Mandant.Id);

            command.CommandText = "DELETE FROM ELBELORMandantenPeriodenPlanung  " +
                                  " WHERE Mandant=@MandantID AND Jahr>@LastYaerNew";
            command.ExecuteNonQuery();
            RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());

            // Only rows with Planung>0 are removed, so actual figures for later years stay.
            command.CommandText = "DELETE FROM KHKKontenumsatz " +
                                  " WHERE Mandant=@MandantID AND Jahr>@LastYaerNew " +
                                  " AND Planung>0";
            command.ExecuteNonQuery();
            RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());

            command.CommandText = "DELETE FROM KHKKostenumsatz " +
                                  " WHERE Mandant=@MandantID AND Jahr>@LastYaerNew " +
                                  " AND Planung>0";
            command.ExecuteNonQuery();
            RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());

            RaiseMeterRemove(this, EventArgs.Empty);
        }
    }
}
