using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents an instance of <see cref="PpsSchichtmodelleIntervalleItem"/>.
	/// </summary>
	[Serializable]
	public class PpsSchichtmodelleIntervalleItem : EntityItem {
		#region Constants

		/// <summary>
		/// Represents the <see cref="Schichtmodellnummer"/> field ID.
		/// </summary>
		public const string SchichtmodellnummerFieldID = "Schichtmodellnummer";
		/// <summary>
		/// Represents the <see cref="Intervallbeginn"/> field ID.
		/// </summary>
		public const string IntervallbeginnFieldID = "Intervallbeginn";
		/// <summary>
		/// Represents the <see cref="Intervallende"/> field ID.
		/// </summary>
		public const string IntervallendeFieldID = "Intervallende";
		/// <summary>
		/// Represents the <see cref="Mandant"/> field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Represents the <see cref="Memo"/> field ID.
		/// </summary>
		public const string MemoFieldID = "Memo";
		/// <summary>
		/// Represents the <see cref="Timestamp"/> field ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleIntervalleItem"/> class.
		/// </summary>
		public PpsSchichtmodelleIntervalleItem() {}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleIntervalleItem"/> class.
		/// </summary>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		public PpsSchichtmodelleIntervalleItem(System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant) {
			// All four key parts are assigned here. Create and Delete both build their entity
			// through this constructor, so a key part left out here would be missing from both.
			this.Schichtmodellnummer = schichtmodellnummer;
			this.Intervallbeginn = intervallbeginn;
			this.Intervallende = intervallende;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleIntervalleItem"/> class.
		/// </summary>
		/// <param name="source">Instance to clone values from.</param>
		public PpsSchichtmodelleIntervalleItem(PpsSchichtmodelleIntervalleItem source) {
			// Copies the field values of the source, including the Timestamp, so a clone saved
			// back carries the source's concurrency stamp.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleIntervalleItem"/> Schichtmodellnummer.
		/// </summary>
		public System.String Schichtmodellnummer {
			// Interval begin and end are strings, not times. They take part in the key as text, so
			// "8:00" and "08:00" are different intervals.
			get { return this.GetString(SchichtmodellnummerFieldID); }
			set { this[SchichtmodellnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleIntervalleItem"/> Intervallbeginn.
		/// </summary>
		public System.String Intervallbeginn {
			get { return this.GetString(IntervallbeginnFieldID); }
			set { this[IntervallbeginnFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleIntervalleItem"/> Intervallende.
		/// </summary>
		public System.String Intervallende {
			get { return this.GetString(IntervallendeFieldID); }
			set { this[IntervallendeFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleIntervalleItem"/> Mandant.
		/// </summary>
		public System.Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleIntervalleItem"/> Memo.
		/// </summary>
		public System.String Memo {
			// Memo may be null. MemoValue reads the same field through GetString for callers that
			// cannot handle null.
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Memo"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String MemoValue {
			// Read-only and hidden from binding, so it is never a second editable column for the
			// same field.
			get { return this.GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets a <see cref="PpsSchichtmodelleIntervalleItem"/> Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp {
			// The Timestamp is not part of the key. It stays null on entities built from the key
			// constructor, for example in Delete.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			get { return typeof(PpsSchichtmodelleIntervalleItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Creates a new instance of <see cref="PpsSchichtmodelleIntervalleItem"/>.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleItem"/>.</returns>
		public static PpsSchichtmodelleIntervalleItem Create(IEntityAdapter adapter, System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant) {
			// The entity is only created in memory with its adapter set. Nothing is written until
			// it is saved through the adapter.
			PpsSchichtmodelleIntervalleItem entity = new PpsSchichtmodelleIntervalleItem(schichtmodellnummer, intervallbeginn, intervallende, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleItem"/></returns>
		public static PpsSchichtmodelleIntervalleItem Fetch(IEntityAdapter adapter, System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant) {
			// Defaults to a committed read. Pass true in the longer overload to read uncommitted
			// data.
			return PpsSchichtmodelleIntervalleItem.Fetch(adapter, schichtmodellnummer, intervallbeginn, intervallende, mandant, false);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleItem"/></returns>
		public static PpsSchichtmodelleIntervalleItem Fetch(IEntityAdapter adapter, System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// The clause uses all four key fields, so at most one row can match. A change to the
			// key must be made here, in Delete and in the set's FindItem together.
			parameters.AddClauseParameter(SchichtmodellnummerFieldID, schichtmodellnummer);
			parameters.AddClauseParameter(IntervallbeginnFieldID, intervallbeginn);
			parameters.AddClauseParameter(IntervallendeFieldID, intervallende);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsSchichtmodelleIntervalleItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleIntervalleItem"/></returns>
		public static PpsSchichtmodelleIntervalleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// The return value comes straight from the adapter. What it returns when no row
			// matches is decided there.
			return adapter.Fetch<PpsSchichtmodelleIntervalleItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="PpsSchichtmodelleIntervalleItem"/> instance from database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="intervallbeginn">Part of unique identifier.</param>
		/// <param name="intervallende">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>true if operation could be completed, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String schichtmodellnummer, System.String intervallbeginn, System.String intervallende, System.Int16 mandant) {
			// The delete needs only the key, so the entity is built without fetching it and
			// carries no Timestamp.
			PpsSchichtmodelleIntervalleItem entity = new PpsSchichtmodelleIntervalleItem(schichtmodellnummer, intervallbeginn, intervallende, mandant);
			// Failure is reported as false rather than as an exception, so callers must check the
			// result.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// Updates the contraints data of the current entity item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
		}

		#endregion
	}
}
