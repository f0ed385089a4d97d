/*
 * Creates the operative and closing periods of a financial year for a Mandant, optionally runs
 * per-module Euro conversion tasks and moves planning values into the new period layout. Run first
 * collects user input through events: a conversion rate for 1999 and whether to convert
 * Kontokorrent. It then wraps the currency update, ExecuteEuroumstellung and ExecutePeriodenanlage
 * in one transaction and sends multi-user notifications afterwards. Planning values are moved
 * through ExecutePeriodenanlageRename and ExecutePeriodenanlageSumup, and the passthrough handlers
 * relay the events of the child conversion tasks to this task's listeners.
 */
namespace Renlarex.OfficeLine.Engine.Tasks
{
	using System;
	using System.Globalization;
	using System.Collections.Generic;

	using Renlarex.OfficeLine.Shared;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities.Main;
	using Renlarex.Core.Tools;
	using Renlarex.Core.MultiUser;


	/// <summary>
	/// Run reads every setting from the fields below, so they must be filled through
	/// GenericParametersToProperties or the property setters before it runs.
	/// </summary>
	public class GesamtPeriodenanlageTask : PeriodenanlageTask
	{
		/// <summary>
		/// Both templates take a module name read from USysSetup. Because {0} appears twice in the
		/// type template, module X gives assembly Renlarex.OfficeLine.X.Eurokonvertierung and type
		/// Renlarex.OfficeLine.X.Eurokonvertierung.XEurokonvertierungTask.
		/// </summary>
		private const string EurAssemblyStringTemplate = "Renlarex.OfficeLine.{0}.Eurokonvertierung";
		private const string EurTypeNameTemplate = "Renlarex.OfficeLine.{0}.Eurokonvertierung.{0}EurokonvertierungTask";

		private DateTime _beginnDatum = default(DateTime);
		private short _jahr = 0;
		private short _anzahlOperativePerioden = 0;
		private short _anzahlAbschlussPerioden = 0;
		private short _anzahlGesperrtePerioden = 0;
		private string _geschaeftsjahrName = string.Empty;
		/// <summary>
		/// -1 means not set, in which case ExecutePeriodenanlage copies the previous year's tax
		/// type into the new year.
		/// </summary>
		private short _steuerArt = -1;
		/// <summary>
		/// A negative value makes ExecutePeriodenanlage take the previous year's setting; any other
		/// value is converted to a boolean for the new year.
		/// </summary>
		private short _afaWertberichtigungskontenVerwenden = 0;
		private bool _isEuroumstellung = false;

		/// <summary>
		/// ExecuteEuroumstellung fills this with one task per module and Reset clears it, so it
		/// holds only the tasks of the latest conversion.
		/// </summary>
		private List<EurokonvertierungTask> TaskListEurokonvertierung = null;

		public short Jahr
		{
			get { return _jahr; }
			set { _jahr = value; }
		}

		public DateTime BeginnDatum
		{
			get { return _beginnDatum; }
			set { _beginnDatum = value; }
		}

		public short AnzahlOperativePerioden
		{
			get { return _anzahlOperativePerioden; }
			set { _anzahlOperativePerioden = value; }
		}

		public short AnzahlAbschlussPerioden
		{
			get { return _anzahlAbschlussPerioden; }
			set { _anzahlAbschlussPerioden = value; }
		}

		public short AnzahlGesperrtePerioden
		{
			get { return _anzahlGesperrtePerioden; }
			set { _anzahlGesperrtePerioden = value; }
		}

		public string GeschaeftsjahrName
		{
			get { return _geschaeftsjahrName; }
			set { _geschaeftsjahrName = value; }
		}

		public short SteuerArt
		{
			get { return _steuerArt; }
			set { _steuerArt = value; }
		}

		public short AfaWertberichtigungskontenVerwenden
		{
			get { return _afaWertberichtigungskontenVerwenden; }
			set { _afaWertberichtigungskontenVerwenden = value; }
		}

		public bool IsEuroumstellung
		{
			get { return _isEuroumstellung; }
			set { _isEuroumstellung = value; }
		}


		public GesamtPeriodenanlageTask(Mandant mandant) : base(mandant)
		{
		}


		#region Task methods implementation

		protected override void Reset()
		{
			TaskListEurokonvertierung = null;
		}

		/// <summary>
		/// Returns false before any transaction starts when the user cancels a prompt, and returns
		/// true only after the commit. An exception thrown between BeginTransaction and
		/// CommitTransaction skips the commit and the notifications.
		/// </summary>
		protected override bool Run()
		{
			bool mustConvertKontokorrent = false;
			// Stays 0 until an entry parses; it is written to the currency only in the 1999 branch
			// below.
			double umrechnungskurs = 0.0;

			// Get own currency of the previous year
			Waehrung cEigenW = this.Mandant.WaehrungsManager.GetEigenwaehrung(Convert.ToInt16(Jahr - 1));
			// The rate is asked for only when the period year starts in 1999, the previous year's
			// own currency is one of the codes in IsBeitritt1999, and its stored rate is below
			// 0.1.
			if ((BeginnDatum.Year == 1999) && (IsBeitritt1999(cEigenW.Wkz) && (cEigenW.Umrechnung < 0.1)))
				// current currency joined the EMU in 1999 and has no conversion rate yet => ask for it
			{
				// Set to true only when the user confirms a rate, which ends the loop.
				bool wasInvalid = false;

				// The same args object is reused for every prompt, so a rejected rate comes back
				// as the prefilled value.
				TaskGetValueEventArgs getValueForUmrechnung = new TaskGetValueEventArgs("EuroUmrechnungskurs",
					Engine.Properties.Resources.UmrechnungInputPromptFormat(
						CommonConstants.WaehrungskennzeichenEUR, cEigenW.Wkz
						),
					string.Empty);

				while (wasInvalid == false)
				{
					RaiseGetValue(this, getValueForUmrechnung);

					// A null value, a cancel or an empty string aborts the whole task, and nothing
					// has been written yet.
					if ((getValueForUmrechnung.Value == null) || (getValueForUmrechnung.Cancel))
						return false;
					if (string.IsNullOrEmpty((string)getValueForUmrechnung.Value))
						return false;

					// Only entries longer than six characters after trimming are parsed. A
					// six-character entry such as 1.9558 is never converted, and a parse failure
					// is swallowed; in both cases umrechnungskurs keeps its previous value.
					if (Convert.ToString(getValueForUmrechnung.Value, NumberFormatInfo.CurrentInfo).Trim().Length > 6)
						// TRY to convert
					{
						try
						{
							umrechnungskurs = Convert.ToDouble(getValueForUmrechnung.Value, NumberFormatInfo.CurrentInfo);
						}
						catch
						{
							// nothing to do
						}
					}
					if (umrechnungskurs != 0)
						// let the user confirm the entered value
					{
						TaskMessageEventArgs giveYesNoCancel = new TaskMessageEventArgs(
							TaskMessageStyle.YesNoCancel,
							Engine.Properties.Resources.UmrechnungInputWarningFormat(CommonConstants.WaehrungskennzeichenEUR, Convert.ToString(umrechnungskurs, NumberFormatInfo.CurrentInfo), cEigenW.Wkz)
							);
						RaiseMessage(this, giveYesNoCancel);
						switch (giveYesNoCancel.Answer)
						{
							// Setting the flag and continuing re-tests the loop condition, which
							// now ends the loop.
							case TaskMessageAnswer.Yes:
								// user confirmed the conversion value
								wasInvalid = true;
								continue;
							// No and Undefined put the parsed rate, formatted in the current
							// culture, back as the prompt's default and ask again.
							case TaskMessageAnswer.No:
							case TaskMessageAnswer.Undefined:
								// user rejected the conversion value => ask again
								getValueForUmrechnung.Value = umrechnungskurs.ToString(NumberFormatInfo.CurrentInfo);
								continue;
							default:
								// user cancelled => abort
								return false;
						}
					}
					else
					{
						// A zero rate signals invalid input, and the loop prompts again with the
						// same args.
						RaiseDoBeep(this, EventArgs.Empty);
					}
				} // while (wasInvalid == false)
			}

			// Yes or No decides whether the conversion tasks also convert Kontokorrent. Any other
			// answer aborts, still before the transaction starts.
			if (IsEuroumstellung)
			{
				TaskMessageEventArgs giveYesNoCancel = new TaskMessageEventArgs(
					TaskMessageStyle.YesNoCancel,
					Engine.Properties.Resources.QuestionEuroKonvertierungFormat(this.Mandant.PropertyManager.PropertiesAllUsers.EigenwaehrungWkz, CommonConstants.WaehrungskennzeichenEUR)
					);
				RaiseMessage(this, giveYesNoCancel);
				switch (giveYesNoCancel.Answer)
				{
					case TaskMessageAnswer.Yes:
						mustConvertKontokorrent = true;
						break;
					case TaskMessageAnswer.No:
						mustConvertKontokorrent = false;
						break;
					default:
						return false;
				}
			}

			// From here on, the currency change, the conversion tasks and the period rows share
			// one transaction.
			BeginTransaction();

			// Same test as above; this method has not changed cEigenW since, so the branch runs
			// when a rate was asked for and confirmed.
			if ((BeginnDatum.Year == 1999) && (IsBeitritt1999(cEigenW.Wkz)) && (cEigenW.Umrechnung < 0.1))
			{
				// For Jahr 1999 the accession period key passed below is 1999 * 1000 + 1 =
				// 1999001.
				cEigenW.Umrechnung = umrechnungskurs;
				// accession starts with the first period of the year
				cEigenW.SetBeitritt(_jahr * 1000 + 1, new DateTime(1999, 1, 1));
			}
			// Conversion runs before the new periods are created, inside the same transaction.
			if (IsEuroumstellung)
			{
				ExecuteEuroumstellung(mustConvertKontokorrent);
			}
			ExecutePeriodenanlage();

			CommitTransaction();

			// Notifications go out only after the commit; currency, Festkonten and Mandant.Reset
			// follow only a Euro conversion.
			this.Mandant.MultiUserServiceMain.TriggerNotification("Perioden");
			this.Mandant.MultiUserServiceMain.TriggerNotification("Mandant");
			if (IsEuroumstellung)
			{
				this.Mandant.MultiUserServiceMain.TriggerNotification("Währung");
				this.Mandant.MultiUserServiceMain.TriggerNotification("Festkonten");
				this.Mandant.Reset();
			}
			return true;
		}

		/// <summary>
		/// Each cast unboxes, so a parameter stored with another type (for example an int for Jahr)
		/// throws InvalidCastException.
		/// </summary>
		protected override void GenericParametersToProperties()
		{
			Jahr = (short)GetGenericParameter("Jahr");
			BeginnDatum = (DateTime)GetGenericParameter("Beginn");
			AnzahlOperativePerioden = (short)GetGenericParameter("Operativ");
			AnzahlAbschlussPerioden = (short)GetGenericParameter("Abschluss");
			AnzahlGesperrtePerioden = (short)GetGenericParameter("Gesperrt");
			GeschaeftsjahrName = (string)GetGenericParameter("GJName");
			SteuerArt = (short)GetGenericParameter("Steuerart");
			AfaWertberichtigungskontenVerwenden = (short)GetGenericParameter("AfA");
			IsEuroumstellung = (bool)GetGenericParameter("Euroumstellung");
		}

		protected override void PropertiesToGenericParameters()
		{
		}

		#endregion Task methods implementation


		#region Private based functionalities

		/// <summary>
		/// Creates all module tasks first and only then runs them, so a library that cannot be
		/// loaded stops the conversion before any task executes. Tasks run in the module-name order
		/// of the query.
		/// </summary>
		private void ExecuteEuroumstellung(bool mustConvertKontokorrent)
		{
			string typeName = string.Empty;
			string assemblyString = string.Empty;
			TaskListEurokonvertierung = new List<EurokonvertierungTask>();
			IGenericCommand lookup = this.Mandant.MainDevice.GenericConnection.CreateSqlStringCommand();

			// Create tasks
			lookup.CommandText = "SELECT Property FROM USysSetup WHERE Tree='Application' AND Token='Module' ORDER BY Property";
			using (IGenericReader reader = lookup.ExecuteReader())
			{
				while (reader.Read())
				{
					typeName = StringHelper.Format(EurTypeNameTemplate, reader.GetString("Property"));
					assemblyString = StringHelper.Format(EurAssemblyStringTemplate, reader.GetString("Property"));
					try
					{
						// Any failure in CreateTask or in the cast is replaced by
						// LoadEuroLibraryException, whose message names the assembly string.
						TaskListEurokonvertierung.Add((EurokonvertierungTask)this.Mandant.CreateTask(typeName, assemblyString));
					}
					catch
					{
						throw new LoadEuroLibraryException(Engine.Properties.Resources.LoadEuroLibraryErrorInfoFormat(assemblyString));
					}
				}
			}

			// Execute tasks
			EventHandler<EventArgs> beepHandler = new EventHandler<EventArgs>(BeepHandler);
			// Each delegate is created once and reused, so the same instances can be removed from
			// every task after it runs.
			EventHandler<TaskGetValueEventArgs> getValueHandler = new EventHandler<TaskGetValueEventArgs>(GetValueHandler);
			EventHandler<TaskMessageEventArgs> messageHandler = new EventHandler<TaskMessageEventArgs>(MessageHandler);
			EventHandler<TaskStatusSetEventArgs> statusSetHandler = new EventHandler<TaskStatusSetEventArgs>(StatusSetHandler);
			EventHandler<EventArgs> statusResetHandler = new EventHandler<EventArgs>(StatusResetHandler);
			EventHandler<TaskStatusIdleEventArgs> statusIdleHandler = new EventHandler<TaskStatusIdleEventArgs>(StatusIdleHandler);
			EventHandler<TaskMeterInitEventArgs> meterInitHandler = new EventHandler<TaskMeterInitEventArgs>(MeterInitHandler);
			EventHandler<EventArgs> meterRemoveHandler = new EventHandler<EventArgs>(MeterRemoveHandler);
			EventHandler<TaskMeterUpdateEventArgs> meterUpdateHandler = new EventHandler<TaskMeterUpdateEventArgs>(MeterUpdateHandler);
			// Each task relays its events through this task, receives the year and the
			// Kontokorrent choice, and is unwired after a successful run.
			foreach (EurokonvertierungTask task in TaskListEurokonvertierung)
			{
				task.DoBeep += beepHandler;
				task.GetValue += getValueHandler;
				task.ShowMessage += messageHandler;
				task.StatusIdle += statusIdleHandler;
				task.StatusReset += statusResetHandler;
				task.StatusSet += statusSetHandler;
				task.MeterInit += meterInitHandler;
				task.MeterRemove += meterRemoveHandler;
				task.MeterUpdate += meterUpdateHandler;

				task.Jahr = Jahr;
				task.MustConvertKontokorrent = mustConvertKontokorrent;

				// A false result throws AboredEurokonvertierungException, naming the failing
				// task's assembly. Later modules are not run, and the exception leaves Run before
				// the commit.
				if (task.Execute() == false)
				{
					throw new AboredEurokonvertierungException(Engine.Properties.Resources.AbortedEurokonvertierungErrorInfoFormat(task.GetType().Assembly.FullName));
				}

				task.DoBeep -= beepHandler;
				task.GetValue -= getValueHandler;
				task.ShowMessage -= messageHandler;
				task.StatusIdle -= statusIdleHandler;
				task.StatusReset -= statusResetHandler;
				task.StatusSet -= statusSetHandler;
				task.MeterInit -= meterInitHandler;
				task.MeterRemove -= meterRemoveHandler;
				task.MeterUpdate -= meterUpdateHandler;
			}

			// Set last euro converted Jahr
			try
			{
				// Recorded only after every module task has succeeded; a failure in the setter
				// becomes SetEuroPropertyException.
				this.Mandant.PropertyManager.PropertiesAllUsers.JahrEuroumstellung = _jahr;
			}
			catch
			{
				throw new SetEuroPropertyException(Engine.Properties.Resources.SetEuroPropertyErrorInfo);
			}
		}

		/// <summary>
		/// Writes the operative and closing period rows for _jahr, optionally rebuilds the planning
		/// years and moves their values to the new layout, then stores the period counts, tax type
		/// and AfA setting for the year. Progress is reported through meter events.
		/// </summary>
		private void ExecutePeriodenanlage()
		{
			int meterCount = 0;
			short quartal;
			short jahr;
			short letztesJahr;
			short anzahlPeriodenOperativExtension;
			short anzahlPeriodenOperativNew;
			int periodenAlt = 0;
			int periodenNeu;
			string whereClauseMandantenPeriodenLookup;
			bool afaWertberichtigungskontenVerwenden;

			// Matches this Mandant's period rows that begin on or after the start date; the date
			// is formatted by DateTimeHelper.DateToAdo and embedded in the SQL text.
			whereClauseMandantenPeriodenLookup = "KHKMandantenPerioden.Beginn>=" + DateTimeHelper.DateToAdo(_beginnDatum) + " AND " +
				"KHKMandantenPerioden.Mandant = " + ConversionHelper.ToString(this.Mandant.Id);

			// Get the previous count of operative periods and the count of existing periods from the start date on
			anzahlPeriodenOperativExtension = this.Mandant.PropertyManager.PropertiesAllUsers.AnzahlPeriodenOperativ;
			// anzahlPeriodenOperativExtension holds the operative count stored before this run.
			// anzahlPeriodenOperativNew counts the rows that already exist from the start date on,
			// so it is 0 for a year not created before.
			anzahlPeriodenOperativNew = (short)this.Mandant.MainDevice.Lookup.RowCount("KHKMandantenPerioden", whereClauseMandantenPeriodenLookup);

			// Example meter total: 2 extra planning years, 12 new operative periods, a previous
			// count of 4 and no existing rows give 1 + 2*12 = 25, plus 1 because the counts
			// differ, so 26.
			if (this.Mandant.PropertyManager.PropertiesAllUsers.ZusaetzlichePlanungsjahre >= 0)
			{
				meterCount += 1 + this.Mandant.PropertyManager.PropertiesAllUsers.ZusaetzlichePlanungsjahre * _anzahlOperativePerioden;
				if (anzahlPeriodenOperativNew > 0)
				{
					meterCount += (1 + this.Mandant.PropertyManager.PropertiesAllUsers.ZusaetzlichePlanungsjahre) * anzahlPeriodenOperativExtension;
				}
				if (anzahlPeriodenOperativExtension != _anzahlOperativePerioden)
				{
					meterCount++;
				}
			}
			RaiseMeterInit(this, new TaskMeterInitEventArgs(Engine.Properties.Resources.GeschaeftsjahreseroeffnungInfo, meterCount));
			// Existing rows from the start date on lose Beginn and Ende before the new rows are
			// saved; the rows themselves stay.
			this.Mandant.MainDevice.GenericConnection.ExecuteNonQuery("UPDATE KHKMandantenPerioden SET KHKMandantenPerioden.Beginn=Null, KHKMandantenPerioden.Ende=Null WHERE " + whereClauseMandantenPeriodenLookup);
			// quartal is the period number within the year, whatever the period length.
			for (quartal = 1; quartal <= _anzahlOperativePerioden; quartal++)
			{
				MandantenPeriodenItem newMandantenPeriodenEIM = new MandantenPeriodenItem(_jahr, quartal, this.Mandant.Id);
				newMandantenPeriodenEIM.Adapter = this.Mandant.MainDevice.Entities.Adapter;
				// Only 4 or 12 operative periods get a period key, labels and dates; any other
				// count saves rows with just the constructor values.
				switch (_anzahlOperativePerioden)
				{
					case 4:
						newMandantenPeriodenEIM.PeriodeGesamt = _jahr * 1000 + quartal;
						newMandantenPeriodenEIM.BezeichnungPeriode = Engine.Properties.Resources.BezeichnungQuartalFormat(quartal);
						newMandantenPeriodenEIM.BezeichnungJahr = ConversionHelper.ToString(_jahr);
						newMandantenPeriodenEIM.BezeichnungKurz = Engine.Properties.Resources.KurzbezeichnungQuartalFormat(quartal);
						// Example: a start in month 4 and quartal 2 give Beginn at the start plus
						// 3 months (month 7) and Ende one day before the start plus 6 months, the
						// last day of month 9.
						newMandantenPeriodenEIM.Beginn = _beginnDatum.AddMonths((quartal - 1) * 3);
						newMandantenPeriodenEIM.Ende = _beginnDatum.AddMonths(quartal * 3).AddDays(-1);
						break;
					case 12:
						newMandantenPeriodenEIM.PeriodeGesamt = _jahr * 1000 + quartal;
						// (quartal + start month - 2) % 12 is the zero-based calendar month of the
						// period, used as an offset into the resource ids. A start in month 4 with
						// quartal 10 gives (10+4-2)%12 = 0, so id 211. BezeichnungJahr is the
						// calendar year of that month.
						newMandantenPeriodenEIM.BezeichnungPeriode = Engine.Properties.Resources.GetString(ConversionHelper.ToInt16(211 + (quartal + _beginnDatum.Month - 2) % 12));
						newMandantenPeriodenEIM.BezeichnungJahr = ConversionHelper.ToString(_beginnDatum.AddMonths(quartal - 1).Year);
						newMandantenPeriodenEIM.BezeichnungKurz = Engine.Properties.Resources.GetString(ConversionHelper.ToInt16(231 + (quartal + _beginnDatum.Month - 2) % 12));
						newMandantenPeriodenEIM.Beginn = _beginnDatum.AddMonths(quartal - 1);
						newMandantenPeriodenEIM.Ende = _beginnDatum.AddMonths(quartal).AddDays(-1);
						break;
				}
				// The first _anzahlGesperrtePerioden periods are saved locked, and their dates set
				// above are cleared.
				if (quartal <= _anzahlGesperrtePerioden)
				{
					newMandantenPeriodenEIM.Gesperrt = true;
					newMandantenPeriodenEIM.Beginn = null;
					newMandantenPeriodenEIM.Ende = null;
				}
				else
				{
					newMandantenPeriodenEIM.Gesperrt = false;
				}
				newMandantenPeriodenEIM.Save();
				RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
			}
			// Closing periods follow the operative ones: with 12 operative and 2 closing periods
			// they become numbers 13 and 14 with keys _jahr*1000+13 and +14, labelled with suffix
			// 1 and 2. A single closing period gets no suffix.
			for (quartal = 1; quartal <= _anzahlAbschlussPerioden; quartal++)
			{
				MandantenPeriodenItem newMandantenPeriodenEIM = new MandantenPeriodenItem(_jahr, ConversionHelper.ToInt16(quartal + _anzahlOperativePerioden), this.Mandant.Id);
				newMandantenPeriodenEIM.Adapter = this.Mandant.MainDevice.Entities.Adapter;
				newMandantenPeriodenEIM.PeriodeGesamt = _jahr * 1000 + ConversionHelper.ToInt16(quartal + _anzahlOperativePerioden);
				newMandantenPeriodenEIM.BezeichnungPeriode = Engine.Properties.Resources.Jahresabschluss + (_anzahlAbschlussPerioden > 1 ? " " + ConversionHelper.ToString(quartal) : "");
				newMandantenPeriodenEIM.BezeichnungJahr = ConversionHelper.ToString(_geschaeftsjahrName);
				newMandantenPeriodenEIM.BezeichnungKurz = ConversionHelper.ToString(quartal + _anzahlOperativePerioden);
				newMandantenPeriodenEIM.Save();
				RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
			}

			// Runs only when at least one extra planning year is configured; existing planning
			// periods from _jahr on are deleted first.
			if (this.Mandant.PropertyManager.PropertiesAllUsers.ZusaetzlichePlanungsjahre > 0)
			{
				// Remove existing planning periods from the starting year on
				IGenericCommand deleteCommand = this.Mandant.MainDevice.GenericConnection.CreateSqlStringCommand();
				deleteCommand.AppendInParameter("MandantID", typeof(short), this.Mandant.Id);
				deleteCommand.AppendInParameter("Jahr", typeof(short), _jahr);
				deleteCommand.CommandText = "DELETE FROM ELBELORMandantenPeriodenPlanung WHERE Mandant=@MandantID AND Jahr>=@Jahr";
				deleteCommand.ExecuteNonQuery();
				RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
				// This changes the field itself, so BeginnDatum reads one year later from here on.
				// The field is passed by ref below, so any change made there also stays.
				this._beginnDatum = this._beginnDatum.AddYears(1);
				// The last planning year: 2 extra years after year N give N+2.
				letztesJahr = ConversionHelper.ToInt16(_jahr + this.Mandant.PropertyManager.PropertiesAllUsers.ZusaetzlichePlanungsjahre);
				ExecutePeriodenanlagePlanung(false, _jahr, letztesJahr, ref _beginnDatum, _anzahlOperativePerioden);

				// Runs only when rows already existed from the start date on. Years are walked
				// from last to first, so each year reads its previous year's periods before that
				// year is rewritten.
				if (anzahlPeriodenOperativNew > 0)
				{
					// shift the planning values into the periods of the new years, starting with the last one
					for (jahr = letztesJahr; jahr >= _jahr; jahr--)
					{
						for (quartal = anzahlPeriodenOperativExtension; quartal >= 1; quartal--)
						{
							periodenNeu = jahr * 1000 + quartal;

							if (quartal > anzahlPeriodenOperativNew)
							{
								// Past the new-period count the source is the period
								// anzahlPeriodenOperativNew places earlier in the same year,
								// so the loop order (highest quarter first) matters.
								periodenAlt = jahr * 1000 + quartal - anzahlPeriodenOperativNew;
							}
							else
							{
								// Example with a previous count of 12 and 3 existing rows: quartal
								// 12 of year J takes period 9 of year J, while quartal 2 takes
								// period 12+2-3 = 11 of year J-1.
								periodenAlt = (jahr - 1) * 1000 + anzahlPeriodenOperativExtension + quartal - anzahlPeriodenOperativNew;
							}
							ExecutePeriodenanlageRename(periodenAlt, periodenNeu);
							RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
						}
					}
				}
				// from 4 to 12
				if (anzahlPeriodenOperativExtension == 4 && _anzahlOperativePerioden == 12)
				{
					// Quarter q moves to month 3q-2 (4 to 10, 3 to 7, 2 to 4), and quarter 1 keeps
					// period 1. Walking downwards moves quarter 4 out of period 4 before quarter 2
					// is moved there.
					for (jahr = _jahr; jahr <= letztesJahr; jahr++)
					{
						for (quartal = 4; quartal >= 2; quartal--)
						{
							periodenAlt = jahr * 1000 + quartal;
							periodenNeu = jahr * 1000 + quartal * 3 - 2;
							ExecutePeriodenanlageRename(periodenAlt, periodenNeu);
						}
					}
					RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
				}
				// from 12 to 4
				if (anzahlPeriodenOperativExtension == 12 && _anzahlOperativePerioden == 4)
				{
					// Quarter q gathers months 3q-2 to 3q, e.g. quarter 2 sums months 4 to 6 into
					// period 2. In ascending order, period q has already been emptied by an
					// earlier quarter, or for quarter 1 lies inside its own range.
					for (jahr = _jahr; jahr <= letztesJahr; jahr++)
					{
						for (quartal = 1; quartal <= 4; quartal++)
						{
							periodenAlt = jahr * 1000 + quartal * 3 - 2;
							periodenNeu = jahr * 1000 + quartal;
							ExecutePeriodenanlageSumup(periodenAlt, periodenNeu);
						}
					}
					RaiseMeterUpdate(this, new TaskMeterUpdateEventArgs());
				}
			}

			// Stores the new counts; 12 operative and 1 closing period give a total of 13.
			this.Mandant.PropertyManager.PropertiesAllUsers.AnzahlPeriodenTotal = ConversionHelper.ToInt16(_anzahlOperativePerioden + _anzahlAbschlussPerioden);
			this.Mandant.PropertyManager.PropertiesAllUsers.AnzahlPeriodenOperativ = _anzahlOperativePerioden;
			// A negative tax type or AfA value copies the previous year's setting into _jahr;
			// _steuerArt itself is overwritten with that value.
			if (_steuerArt < 0)
			{
				_steuerArt = this.Mandant.PropertyManager.PropertiesAllUsers.GetSteuerart(ConversionHelper.ToInt16(Jahr - 1));
			}
			this.Mandant.PropertyManager.PropertiesAllUsers.SetSteuerart(_jahr, _steuerArt);
			if (_afaWertberichtigungskontenVerwenden < 0)
			{
				afaWertberichtigungskontenVerwenden = this.Mandant.PropertyManager.PropertiesAllUsers.GetAfAWertberichtigungskontenVerwenden(ConversionHelper.ToInt16(Jahr - 1));
			}
			else
			{
				afaWertberichtigungskontenVerwenden = ConversionHelper.ToBoolean(_afaWertberichtigungskontenVerwenden);
			}
			this.Mandant.PropertyManager.PropertiesAllUsers.SetAfAWertberichtigungskontenVerwenden(_jahr, afaWertberichtigungskontenVerwenden);
			// Closes the meter opened by the MeterInit above.
			RaiseMeterRemove(this, EventArgs.Empty);
		}

		/// <summary>
		/// Merges the three planning periods starting at ersteQuartalsperiodeAlt into periodenNeu
		/// in KHKKontenumsatz and KHKKostenumsatz. Sums are inserted under the negated target key,
		/// the sources are deleted, then the sign is flipped. The negative key keeps new rows out
		/// of the BETWEEN range, which for quarter 1 contains the target itself.
		/// </summary>
		private void ExecutePeriodenanlageSumup(int ersteQuartalsperiodeAlt, int periodenNeu)
		{
			IGenericCommand command = this.Mandant.MainDevice.GenericConnection.CreateSqlStringCommand();

			command.AppendInParameter("ErsteQuartalsperiodeAlt", typeof(int), ersteQuartalsperiodeAlt);
			command.AppendInParameter("PeriodenNeu", typeof(int), periodenNeu);
			command.AppendInParameter("MandantID", typeof(short), this.Mandant.Id);

			// Groups by every key column except Periode, so each group gets one summed row. For
			// target J*1000+1 the row is inserted with its negative as Periode.
			command.CommandText = "INSERT INTO KHKKontenumsatz " +
				"(Kto,Periode,WKz,Anlagenbuchung,Planung,KtoTyp,Mandant,Jahr,SollEw,SollFw,HabenEw,HabenFw,SaldovortragEw,SaldovortragFw) " +
				"SELECT Kto, (-@PeriodenNeu) AS Periode,WKz,Anlagenbuchung,Planung,KtoTyp,Mandant,Jahr,SUM(SollEw) AS SollEw,SUM(SollFw) AS SollFw,SUM(HabenEw) AS HabenEw,SUM(HabenFw) AS HabenFw,SUM(SaldovortragEw) AS SaldovortragEw,SUM(SaldovortragFw) As SaldovortragFw " +
				"FROM KHKKontenumsatz " +
				"WHERE Mandant=@MandantID AND Planung>0 AND Periode BETWEEN @ErsteQuartalsperiodeAlt AND (@ErsteQuartalsperiodeAlt + 2) " +
				"GROUP BY Kto,WKz,Anlagenbuchung,Planung,KtoTyp,Mandant,Jahr";
			command.ExecuteNonQuery();

			command.CommandText = "INSERT INTO KHKKostenumsatz " +
				"(KstStelle,SaKto,Periode,Planung,KstTyp,Mandant,Jahr,Soll,Haben,Saldovortrag) " +
				"SELECT KstStelle,SaKto, (-@PeriodenNeu) AS Periode,Planung,KstTyp,Mandant,Jahr,SUM(Soll) AS Soll,SUM(Haben) AS Haben,SUM(Saldovortrag) As Saldovortrag " +
				"FROM KHKKostenumsatz " +
				"WHERE Mandant=@MandantID AND Planung>0 AND Periode BETWEEN @ErsteQuartalsperiodeAlt AND (@ErsteQuartalsperiodeAlt + 2) " +
				"GROUP BY KstStelle,SaKto,Planung,KstTyp,Mandant,Jahr";
			command.ExecuteNonQuery();

			// The source months are deleted only after both inserts have read them; the negated
			// rows lie outside the range and survive.
			command.CommandText = StringHelper.Format
				("DELETE FROM {0} WHERE Mandant=@MandantID AND Planung>0 AND Periode BETWEEN @ErsteQuartalsperiodeAlt AND (@ErsteQuartalsperiodeAlt + 2)", "KHKKontenumsatz");
			command.ExecuteNonQuery();
			command.CommandText = StringHelper.Format
				("DELETE FROM {0} WHERE Mandant=@MandantID AND Planung>0 AND Periode BETWEEN @ErsteQuartalsperiodeAlt AND (@ErsteQuartalsperiodeAlt + 2)", "KHKKostenumsatz");
			command.ExecuteNonQuery();
			// Restores the positive key only for rows that carry exactly the negated target.
			command.CommandText = StringHelper.Format
				("UPDATE {0} SET Periode=-Periode WHERE Mandant=@MandantID AND Planung>0 AND Periode=(-@PeriodenNeu)", "KHKKontenumsatz");
			command.ExecuteNonQuery();
			command.CommandText = StringHelper.Format
				("UPDATE {0} SET Periode=-Periode WHERE Mandant=@MandantID AND Planung>0 AND Periode=(-@PeriodenNeu)", "KHKKostenumsatz");
			command.ExecuteNonQuery();
		}

		/// <summary>
		/// Moves the planning rows (Planung &gt; 0) of one period key to another in both tables;
		/// other rows are left alone. Rows already at periodenNeu are not merged, which is why the
		/// callers order their moves.
		/// </summary>
		private void ExecutePeriodenanlageRename(int periodenAlt, int periodenNeu)
		{
			string whereClause = string.Empty;
			IGenericCommand command = this.Mandant.MainDevice.GenericConnection.CreateSqlStringCommand();

			command.AppendInParameter("PeriodenAlt", typeof(int), periodenAlt);
			command.AppendInParameter("PeriodenNeu", typeof(int), periodenNeu);
			command.AppendInParameter("MandantID", typeof(short), this.Mandant.Id);

			whereClause = "Mandant=@MandantID AND Planung>0 AND Periode=@PeriodenAlt";
			// update values
			command.CommandText = "UPDATE KHKKontenumsatz SET Periode=@PeriodenNeu WHERE " + whereClause;
			command.ExecuteNonQuery();
			command.CommandText = "UPDATE KHKKostenumsatz SET Periode=@PeriodenNeu WHERE " + whereClause;
			command.ExecuteNonQuery();
		}

		/// <summary>
		/// Exact, case-sensitive match against eleven currency codes; null, lower case or any other
		/// code returns false.
		/// </summary>
		private static bool IsBeitritt1999(string weahrungskennzeichen)
		{
			switch (weahrungskennzeichen)
			{
				case "ATS":
				case "BEF":
				case "DEM":
				case "ESP":
				case "FIM":
				case "FRF":
				case "IEP":
				case "ITL":
				case "LUF":
				case "NLG":
				case "PTE":
					return true;
				default:
					return false;
			}
		}

		#endregion Private based functionalities


		#region Private based funcionalities - Event passthroungs

		/// <summary>
		/// Each relay re-raises the child's event with the child as sender, so listeners of this
		/// task receive the conversion tasks' prompts, status and meter updates.
		/// </summary>
		private void MeterInitHandler(object sender, TaskMeterInitEventArgs e)
		{
			RaiseMeterInit(sender, e);
		}
		private void MeterRemoveHandler(object sender, EventArgs e)
		{
			RaiseMeterRemove(sender, e);
		}
		private void MeterUpdateHandler(object sender, TaskMeterUpdateEventArgs e)
		{
			RaiseMeterUpdate(sender, e);
		}
		private void StatusResetHandler(object sender, EventArgs e)
		{
			RaiseStatusReset(sender, e);
		}
		private void MessageHandler(object sender, TaskMessageEventArgs e)
		{
			RaiseMessage(sender, e);
		}
		private void StatusSetHandler(object sender, TaskStatusSetEventArgs e)
		{
			RaiseStatusSet(sender, e);
		}
		private void StatusIdleHandler(object sender, TaskStatusIdleEventArgs e)
		{
			RaiseStatusIdle(sender, e);
		}
		private void GetValueHandler(object sender, TaskGetValueEventArgs e)
		{
			RaiseGetValue(sender, e);
		}
		private void BeepHandler(object sender, EventArgs e)
		{
			RaiseDoBeep(sender, e);
		}

		#endregion Private based funcionalities - Event passthroungs
	}
}
