using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record in the <b>Batches</b> table.</p>
	/// </remarks>
	[Serializable]
	public class BatchesItem : EntityItem
	{
		#region Constants

		/// <summary>ID field data ID.</summary>
		public const string IDFieldID = "ID";

		/// <summary>App field data ID.</summary>
		public const string AppFieldID = "App";

		/// <summary>StartMode field data ID.</summary>
		public const string StartModeFieldID = "StartMode";

		/// <summary>ScheduledStartTime field data ID.</summary>
		public const string ScheduledStartTimeFieldID = "ScheduledStartTime";

		/// <summary>ActualStartTime field data ID.</summary>
		public const string ActualStartTimeFieldID = "ActualStartTime";

		/// <summary>EndTime field data ID.</summary>
		public const string EndTimeFieldID = "EndTime";

		/// <summary>Mandant field data ID.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Geschaeftsjahr field data ID.</summary>
		public const string GeschaeftsjahrFieldID = "Geschaeftsjahr";

		/// <summary>Belegdatum field data ID.</summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>Typename field data ID.</summary>
		public const string TypenameFieldID = "Typename";

		/// <summary>ControlValues field data ID.</summary>
		public const string ControlValuesFieldID = "ControlValues";

		/// <summary>Protokoll field data ID.</summary>
		public const string ProtokollFieldID = "Protokoll";

		/// <summary>Errors field data ID.</summary>
		public const string ErrorsFieldID = "Errors";

		/// <summary>State field data ID.</summary>
		public const string StateValueFieldID = "State";

		/// <summary>Description field data ID.</summary>
		public const string DescriptionFieldID = "Description";

		/// <summary>Priority field data ID.</summary>
		public const string PriorityFieldID = "Priority";

		/// <summary>Args field data ID.</summary>
		public const string ArgsFieldID = "Args";

		/// <summary>Benutzer field data ID.</summary>
		public const string BenutzerFieldID = "Benutzer";

		/// <summary>Timestamp field data ID.</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Constants

		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BatchesItem</strong> class.
		/// </summary>
		public BatchesItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BatchesItem</strong> class.
		/// </summary>
		/// <param name="iD">Value assigned to the ID field.</param>
		public BatchesItem(int iD) : base()
		{
			// ID alone is the key here, unlike the bank table, so Mandant does not take part in
			// lookups.
			ID = iD;
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BatchesItem</strong> class.
		/// </summary>
		/// <param name="source">Source entity for construction.</param>
		public BatchesItem(BatchesItem source) : base()
		{
			// The clone keeps the source's ID; a copy saved as is would address the same row,
			// since the ID is not reset as it is in BankverbindungenLItem.
			Clone(source);
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Gets/sets the <strong>ID</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Primärschlüssel + Fremdschlüssel zu Pipeline</p>
		/// </remarks>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>App</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Programmtyp der Aktion</p>
		/// </remarks>
		public string App
		{
			get { return GetNullableString(AppFieldID); }
			set { this[AppFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="App"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string AppValue
		{
			get { return GetString(AppFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>StartMode</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ausführungsart (Priorität, Darf/Muss) abhängig von StartTime und ableitend von Priorität</p>
		/// </remarks>
		public int StartMode
		{
			// StartMode is a non-nullable int, so an unset value reads as whatever GetInt32 yields
			// rather than null.
			get { return GetInt32(StartModeFieldID); }
			set { this[StartModeFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>ScheduledStartTime</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Vorgabe für die Startzeit (bedingt die Ausführungsart)</p>
		/// </remarks>
		public DateTime ScheduledStartTime
		{
			// ScheduledStartTime is non-nullable, whereas ActualStartTime and EndTime are
			// nullable.
			get { return GetDateTime(ScheduledStartTimeFieldID); }
			set { this[ScheduledStartTimeFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>ActualStartTime</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Tatsächliche Startzeit (Sich aus den Gegebenheiten ergebende Startzeit)</p>
		/// </remarks>
		public DateTime? ActualStartTime
		{
			// ActualStartTime is nullable, so null can stand for a start time that has not been
			// recorded.
			get { return GetNullableDateTime(ActualStartTimeFieldID); }
			set { this[ActualStartTimeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="ActualStartTime"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public DateTime ActualStartTimeValue
		{
			// Reads through GetDateTime instead of the nullable getter; hidden from binding.
			get { return GetDateTime(ActualStartTimeFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>EndTime</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ende der Ausführung</p>
		/// </remarks>
		public DateTime? EndTime
		{
			// EndTime is likewise nullable, so null can stand for an end time that has not been
			// recorded.
			get { return GetNullableDateTime(EndTimeFieldID); }
			set { this[EndTimeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="EndTime"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public DateTime EndTimeValue
		{
			get { return GetDateTime(EndTimeFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Mandant</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Mandant</p>
		/// </remarks>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Geschaeftsjahr</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Gibt an, in welche Abschlussperiode der Vorgang fällt.</p>
		/// </remarks>
		public int Geschaeftsjahr
		{
			get { return GetInt32(GeschaeftsjahrFieldID); }
			set { this[GeschaeftsjahrFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Belegdatum</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Belegdatum</p>
		/// </remarks>
		public DateTime Belegdatum
		{
			get { return GetDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Typename</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Workflowidentifikation</p>
		/// </remarks>
		public string Typename
		{
			// Typename is read through GetString with no nullable variant.
			get { return GetString(TypenameFieldID); }
			set { this[TypenameFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>ControlValues</strong> column value.
		/// </summary>
		public string ControlValues
		{
			get { return GetNullableString(ControlValuesFieldID); }
			set { this[ControlValuesFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="ControlValues"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ControlValuesValue
		{
			get { return GetString(ControlValuesFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Protokoll</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Protokoll der Ausführung</p>
		/// </remarks>
		public string Protokoll
		{
			get { return GetNullableString(ProtokollFieldID); }
			set { this[ProtokollFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Protokoll"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ProtokollValue
		{
			get { return GetString(ProtokollFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Errors</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Fehlerlisten jedes Ausführungsschritts</p>
		/// </remarks>
		public string Errors
		{
			get { return GetNullableString(ErrorsFieldID); }
			set { this[ErrorsFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Errors"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ErrorsValue
		{
			get { return GetString(ErrorsFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>State</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>State</p>
		/// </remarks>
		public int StateValue
		{
			// The property is named StateValue while the column is "State"; StateValueFieldID
			// carries the column name.
			get { return GetInt32(StateValueFieldID); }
			set { this[StateValueFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Description</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Beschreibung der Aktion</p>
		/// </remarks>
		public string Description
		{
			get { return GetString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Priority</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Priority</p>
		/// </remarks>
		public int Priority
		{
			get { return GetInt32(PriorityFieldID); }
			set { this[PriorityFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Args</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Argumente</p>
		/// </remarks>
		public string Args
		{
			get { return GetNullableString(ArgsFieldID); }
			set { this[ArgsFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Args"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ArgsValue
		{
			get { return GetString(ArgsFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Benutzer</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Anmeldename des Benutzers</p>
		/// </remarks>
		public string Benutzer
		{
			// Benutzer has only a GetString getter, with no nullable variant.
			get { return GetString(BenutzerFieldID); }
			set { this[BenutzerFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Timestamp</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Datensatzversion</p>
		/// </remarks>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Record-version bytes, hidden from binding.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns a type that represents item type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BatchesItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Creates a new instance of the <strong>BatchesItem</strong> class and initializes it with the passed values.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <returns>Returns an instance of the <b>BatchesItem</b> class.</returns>
		public static BatchesItem Create(IEntityAdapter adapter, int iD)
		{
			// The item is built in memory with the adapter set; nothing is saved here.
			BatchesItem batchesDet = new BatchesItem(iD);
			batchesDet.Adapter = adapter;
			return (batchesDet);
		}

		/// <summary>
		/// Fetch the <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <returns>Returns an instance of the <b>BatchesItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BatchesItem Fetch(IEntityAdapter adapter, int iD)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, iD, false));
		}

		/// <summary>
		/// Fetch the <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BatchesItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BatchesItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The ID is the only clause, matching the single-column key.
			parameters.AddClauseParameter(IDFieldID, iD);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch the <b>BatchesItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BatchesItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BatchesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches.
			return (adapter.Fetch<BatchesItem>(parameters));
		}

		/// <summary>
		/// Deletes a <b>BatchesItem</b> from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <returns>Returns <b>true</b> if successful or <b>false</b> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			// Deletes by key with a new item that carries only the ID.
			BatchesItem batchesDet = new BatchesItem(iD);
			bool success = adapter.TryDelete(batchesDet).IsSucceeded;
			return (success);
		}
		#endregion // Public Methods

		#region Data Operation Methods

		/// <summary>
		/// Empty: no dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Data Operation Methods
	} // BatchesItem entity item definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
