using System;
using System.Security.Permissions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
	/// <summary>
	/// Represents an instance of <see cref="PpsSchichtmodelleItem"/>.
	/// </summary>
	[Serializable]
	public class PpsSchichtmodelleItem : EntityItem {
		#region Constants

		/// <summary>
		/// Represents the <see cref="Schichtmodellnummer"/> field ID.
		/// </summary>
		public const string SchichtmodellnummerFieldID = "Schichtmodellnummer";
		/// <summary>
		/// Represents the <see cref="Mandant"/> field ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Represents the <see cref="Bezeichnung1"/> field ID.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// Represents the <see cref="Bezeichnung2"/> field ID.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// Represents the <see cref="Matchcode"/> field ID.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Represents the <see cref="Leistungsgrad"/> field ID.
		/// </summary>
		public const string LeistungsgradFieldID = "Leistungsgrad";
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
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleItem"/> class.
		/// </summary>
		public PpsSchichtmodelleItem() {}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleItem"/> class.
		/// </summary>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		public PpsSchichtmodelleItem(System.String schichtmodellnummer, System.Int16 mandant) {
			// Both key parts are set here. Create and Delete rely on this constructor to fill the
			// key.
			this.Schichtmodellnummer = schichtmodellnummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsSchichtmodelleItem"/> class.
		/// </summary>
		/// <param name="source">Instance to clone values from.</param>
		public PpsSchichtmodelleItem(PpsSchichtmodelleItem source) {
			// Copies all values, including the Timestamp, from the source.
			base.Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Schichtmodellnummer.
		/// </summary>
		public System.String Schichtmodellnummer {
			// The number is a string and is compared as text in the key.
			get { return this.GetString(SchichtmodellnummerFieldID); }
			set { this[SchichtmodellnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Mandant.
		/// </summary>
		public System.Int16 Mandant {
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Bezeichnung1.
		/// </summary>
		public System.String Bezeichnung1 {
			// The description fields may be null. The matching Value properties read the same
			// field through GetString instead.
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Bezeichnung1"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String Bezeichnung1Value {
			get { return this.GetString(Bezeichnung1FieldID); }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Bezeichnung2.
		/// </summary>
		public System.String Bezeichnung2 {
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Bezeichnung2"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String Bezeichnung2Value {
			get { return this.GetString(Bezeichnung2FieldID); }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Matchcode.
		/// </summary>
		public System.String Matchcode {
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Matchcode"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String MatchcodeValue {
			get { return this.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Leistungsgrad.
		/// </summary>
		public System.Decimal? Leistungsgrad {
			// The performance level is nullable. LeistungsgradValue reads it through GetDecimal
			// for callers that need a plain decimal.
			get { return this.GetNullableDecimal(LeistungsgradFieldID); }
			set { this[LeistungsgradFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Leistungsgrad"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal LeistungsgradValue {
			// What GetDecimal gives for a null field is decided by the base class, not here.
			get { return this.GetDecimal(LeistungsgradFieldID); }
		}

		/// <summary>
		/// Gets the <see cref="PpsSchichtmodelleItem"/> Memo.
		/// </summary>
		public System.String Memo {
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of <see cref="Memo"/>.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.String MemoValue {
			get { return this.GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets a <see cref="PpsSchichtmodelleItem"/> Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp {
			// The Timestamp is not part of the key and stays null on entities built from the key
			// constructor.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the type of the entity
		/// </summary>
		public override System.Type EntityType {
			get { return typeof(PpsSchichtmodelleItem); }
		}

		#endregion

		#region Methods

		/// <summary>
		/// Creates a new instance of <see cref="PpsSchichtmodelleItem"/>.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleItem"/>.</returns>
		public static PpsSchichtmodelleItem Create(IEntityAdapter adapter, System.String schichtmodellnummer, System.Int16 mandant) {
			// Creates the entity in memory only. No row is written until it is saved.
			PpsSchichtmodelleItem entity = new PpsSchichtmodelleItem(schichtmodellnummer, mandant);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleItem"/></returns>
		public static PpsSchichtmodelleItem Fetch(IEntityAdapter adapter, System.String schichtmodellnummer, System.Int16 mandant) {
			// Defaults to a committed read.
			return PpsSchichtmodelleItem.Fetch(adapter, schichtmodellnummer, mandant, false);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleItem"/></returns>
		public static PpsSchichtmodelleItem Fetch(IEntityAdapter adapter, System.String schichtmodellnummer, System.Int16 mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Uses the field ID constants, so the clause names follow any change to the
			// properties.
			parameters.AddClauseParameter(SchichtmodellnummerFieldID, schichtmodellnummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			return PpsSchichtmodelleItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches an item from the database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="parameters">List of parameters used to extend the Fetch operation.</param>
		/// <returns>An instance of <see cref="PpsSchichtmodelleItem"/></returns>
		public static PpsSchichtmodelleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			// Shared endpoint of the item fetch overloads.
			return adapter.Fetch<PpsSchichtmodelleItem>(parameters);
		}

		/// <summary>
		/// Deletes a <see cref="PpsSchichtmodelleItem"/> instance from database.
		/// </summary>
		/// <param name="adapter">The parent <see cref="IEntityAdapter"/></param>
		/// <param name="schichtmodellnummer">Part of unique identifier.</param>
		/// <param name="mandant">Part of unique identifier.</param>
		/// <returns>true if operation could be completed, otherwise false.</returns>
		public static bool Delete(IEntityAdapter adapter, System.String schichtmodellnummer, System.Int16 mandant) {
			// Built from the key alone, so the delete carries no Timestamp.
			PpsSchichtmodelleItem entity = new PpsSchichtmodelleItem(schichtmodellnummer, mandant);
			// Returns false on failure instead of throwing.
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
