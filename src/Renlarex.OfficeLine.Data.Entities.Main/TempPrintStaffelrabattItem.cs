namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	#region TempPrintStaffelrabattItem class

	/// <summary>
	///  represents a record of the TempPrintStaffelrabatt database table.
	/// </summary>
	[Serializable]
	public class TempPrintStaffelrabattItem : EntityItem
	{

		/// <summary>
		/// The identifier of the ConnID field.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The identifier of the ID field.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The identifier of the InfodruckId field.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";

		/// <summary>
		/// The identifier of the InfodruckDatum field.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";

		/// <summary>
		/// The identifier of the Rabattart field.
		/// </summary>
		public const string RabattartFieldID = "Rabattart";

		/// <summary>
		/// The identifier of the Rabattwert field.
		/// </summary>
		public const string RabattwertFieldID = "Rabattwert";

		/// <summary>
		/// The identifier of the RabattProzent field.
		/// </summary>
		public const string RabattProzentFieldID = "RabattProzent";

		/// <summary>
		/// The identifier of the Rabattbasis field.
		/// </summary>
		public const string RabattbasisFieldID = "Rabattbasis";

		/// <summary>
		/// The identifier of the ProzentVon field.
		/// </summary>
		public const string ProzentVonFieldID = "ProzentVon";

		/// <summary>
		/// The identifier of the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		public TempPrintStaffelrabattItem()
		: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		public TempPrintStaffelrabattItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The four values set here form the key that Fetch, Delete and FindItem match on; the
			// discount columns stay unset until assigned.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		/// <param name="source">The source to copy the column values from.</param>
		public TempPrintStaffelrabattItem(TempPrintStaffelrabattItem source)
		{
			// Copies the column values of source into this instance rather than sharing the source
			// object.
			this.Clone(source);
		}

		/// <summary>
		/// Gets/sets the value of the ConnID field.
		/// </summary>		
		public int ConnID
		{
			get { return this.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the ID field.
		/// </summary>		
		public short ID
		{
			// ID is a short, so a line number above 32767 cannot be stored in this key column.
			get { return this.GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the InfodruckId field.
		/// </summary>		
		public int InfodruckId
		{
			get { return this.GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the InfodruckDatum field.
		/// </summary>		
		public DateTime InfodruckDatum
		{
			// InfodruckDatum is part of the key, so a fetch or delete must pass exactly the stored
			// date and time, not just the day.
			get { return this.GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the value of the Rabattart field.
		/// </summary>		
		public string Rabattart
		{
			// Returns null when the column holds no value; use RabattartValue where a non-null
			// string is required.
			get { return this.GetNullableString(RabattartFieldID); }
			set { this[RabattartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Rabattart field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string RabattartValue
		{
			get { return this.GetString(RabattartFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Rabattwert field.
		/// </summary>		
		public decimal? Rabattwert
		{
			// Returns null for an unset discount value, which lets callers tell a missing value
			// from zero; RabattwertValue does not keep that difference.
			get { return this.GetNullableDecimal(RabattwertFieldID); }
			set { this[RabattwertFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Rabattwert field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattwertValue
		{
			// Reads the same column through GetDecimal, the non-nullable accessor, so a missing
			// value cannot be told apart from a real amount here.
			get { return this.GetDecimal(RabattwertFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the RabattProzent field.
		/// </summary>		
		public decimal? RabattProzent
		{
			// Stays null until assigned, since neither constructor sets it.
			get { return this.GetNullableDecimal(RabattProzentFieldID); }
			set { this[RabattProzentFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the RabattProzent field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattProzentValue
		{
			get { return this.GetDecimal(RabattProzentFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Rabattbasis field.
		/// </summary>		
		public decimal? Rabattbasis
		{
			// Stays null until assigned, since neither constructor sets it.
			get { return this.GetNullableDecimal(RabattbasisFieldID); }
			set { this[RabattbasisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Rabattbasis field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbasisValue
		{
			get { return this.GetDecimal(RabattbasisFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the ProzentVon field.
		/// </summary>		
		public string ProzentVon
		{
			// Stored as a string, not a number, unlike the other discount values.
			get { return this.GetNullableString(ProzentVonFieldID); }
			set { this[ProzentVonFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the ProzentVon field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string ProzentVonValue
		{
			get { return this.GetString(ProzentVonFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Timestamp field.
		/// </summary>		
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding and the designer, so bound grids and forms
			// never show or edit it.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the System.Type object to identify the Entity type this item is assigned for.
		/// The Entity type is used by the object framework to initialize values of the assigned ObjectController(EntityController) type instance
		/// </summary>
		public override Type EntityType
		{
			get	{ return typeof(TempPrintStaffelrabattItem); }
		}

		/// <summary>
		/// Create instance of the TempPrintStaffelrabattItem class that will be associated with the given adapter.
		/// </summary>
		public static TempPrintStaffelrabattItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Only the key columns are set; the item is associated with the adapter but nothing is
			// written to the store here.
			TempPrintStaffelrabattItem entity = new TempPrintStaffelrabattItem(connID, iD, infodruckId, infodruckDatum);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		public static TempPrintStaffelrabattItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false, so this overload never asks for an uncommitted snapshot.
			return Fetch (adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a new or the committed instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		public static TempPrintStaffelrabattItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clause parameters are added so the whole query runs with the
			// requested snapshot mode.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key columns are added as clauses, so the fetch matches at most the one
			// record with that full key.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintStaffelrabattItem class.
		/// </summary>
		public static TempPrintStaffelrabattItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintStaffelrabattItem>(parameters);
		}

		/// <summary>
		/// Deletes a TempPrintStaffelrabattItem instance from persistent store
		/// </summary>
		public static bool Delete (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A throwaway item carrying only the key is built so the adapter can locate the record
			// to delete; no fetch happens first.
			TempPrintStaffelrabattItem entity = new TempPrintStaffelrabattItem (connID, iD, infodruckId, infodruckDatum);
			// Failure is reported as false instead of an exception, so callers must check the
			// result.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		/// The method is called when a child entity that is associated with this entity has been successfully saved. It allows
		/// inherited classes to reflect data that was constraint by the child entity in the database (identity columns etc.).
		/// </summary>
		/// <param name="childEntity">The saved child entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	#endregion


}
