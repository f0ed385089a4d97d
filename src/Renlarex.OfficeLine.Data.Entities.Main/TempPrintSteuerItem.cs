namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Data;
	using Renlarex.OfficeLine.Data;
	using Renlarex.Core.ComponentModel;

	#region TempPrintSteuerItem class

	/// <summary>
	///  represents a record of the TempPrintSteuer database table.
	/// </summary>
	[Serializable]
	public class TempPrintSteuerItem : EntityItem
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
		/// The identifier of the Steuertext field.
		/// </summary>
		public const string SteuertextFieldID = "Steuertext";

		/// <summary>
		/// The identifier of the SteuertextEuro field.
		/// </summary>
		public const string SteuertextEuroFieldID = "SteuertextEuro";

		/// <summary>
		/// The identifier of the Steuercode field.
		/// </summary>
		public const string SteuercodeFieldID = "Steuercode";

		/// <summary>
		/// The identifier of the Steuersatz field.
		/// </summary>
		public const string SteuersatzFieldID = "Steuersatz";

		/// <summary>
		/// The identifier of the Steuerbasis field.
		/// </summary>
		public const string SteuerbasisFieldID = "Steuerbasis";

		/// <summary>
		/// The identifier of the SteuerbasisEuro field.
		/// </summary>
		public const string SteuerbasisEuroFieldID = "SteuerbasisEuro";

		/// <summary>
		/// The identifier of the Steuerbetrag field.
		/// </summary>
		public const string SteuerbetragFieldID = "Steuerbetrag";

		/// <summary>
		/// The identifier of the SteuerbetragEuro field.
		/// </summary>
		public const string SteuerbetragEuroFieldID = "SteuerbetragEuro";

		/// <summary>
		/// The identifier of the ProzentVon field.
		/// </summary>
		public const string ProzentVonFieldID = "ProzentVon";

		/// <summary>
		/// The identifier of the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerItem class.
		/// </summary>
		public TempPrintSteuerItem()
		: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerItem class.
		/// </summary>
		public TempPrintSteuerItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// The four values set here form the key that Fetch, Delete and FindItem match on; the
			// tax columns stay unset until assigned.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintSteuerItem class.
		/// </summary>
		/// <param name="source">The source to copy the column values from.</param>
		public TempPrintSteuerItem(TempPrintSteuerItem source)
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
		/// Gets/sets the value of the Steuertext field.
		/// </summary>		
		public string Steuertext
		{
			// Returns null when the column holds no value; use SteuertextValue where a non-null
			// string is required.
			get { return this.GetNullableString(SteuertextFieldID); }
			set { this[SteuertextFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Steuertext field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SteuertextValue
		{
			get { return this.GetString(SteuertextFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the SteuertextEuro field.
		/// </summary>		
		public string SteuertextEuro
		{
			// A separate column from Steuertext; setting one does not update the other.
			get { return this.GetNullableString(SteuertextEuroFieldID); }
			set { this[SteuertextEuroFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the SteuertextEuro field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public string SteuertextEuroValue
		{
			get { return this.GetString(SteuertextEuroFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Steuercode field.
		/// </summary>		
		public short? Steuercode
		{
			// Steuercode is nullable and stored as a short, so a missing code stays null rather
			// than becoming zero.
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Steuercode field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			// Reads the same column through GetInt16, the non-nullable accessor, so a missing code
			// cannot be told apart from a real code here.
			get { return this.GetInt16(SteuercodeFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Steuersatz field.
		/// </summary>		
		public decimal? Steuersatz
		{
			// Returns null for an unset rate, which lets callers tell a missing rate from zero;
			// SteuersatzValue does not keep that difference.
			get { return this.GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Steuersatz field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SteuersatzValue
		{
			get { return this.GetDecimal(SteuersatzFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Steuerbasis field.
		/// </summary>		
		public decimal? Steuerbasis
		{
			// A separate column from SteuerbasisEuro; each amount must be set on its own.
			get { return this.GetNullableDecimal(SteuerbasisFieldID); }
			set { this[SteuerbasisFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Steuerbasis field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SteuerbasisValue
		{
			get { return this.GetDecimal(SteuerbasisFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the SteuerbasisEuro field.
		/// </summary>		
		public decimal? SteuerbasisEuro
		{
			get { return this.GetNullableDecimal(SteuerbasisEuroFieldID); }
			set { this[SteuerbasisEuroFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the SteuerbasisEuro field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SteuerbasisEuroValue
		{
			get { return this.GetDecimal(SteuerbasisEuroFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the Steuerbetrag field.
		/// </summary>		
		public decimal? Steuerbetrag
		{
			// A separate column from SteuerbetragEuro; each amount must be set on its own.
			get { return this.GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the Steuerbetrag field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SteuerbetragValue
		{
			get { return this.GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the SteuerbetragEuro field.
		/// </summary>		
		public decimal? SteuerbetragEuro
		{
			// Stays null until assigned, since neither constructor sets it.
			get { return this.GetNullableDecimal(SteuerbetragEuroFieldID); }
			set { this[SteuerbetragEuroFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the SteuerbetragEuro field as a non-nullable value.
		/// </summary>
		[HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
		public decimal SteuerbetragEuroValue
		{
			get { return this.GetDecimal(SteuerbetragEuroFieldID); }
		}

		/// <summary>
		/// Gets/sets the value of the ProzentVon field.
		/// </summary>		
		public string ProzentVon
		{
			// Stored as a string, not a number, unlike the tax amounts.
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
			get	{ return typeof(TempPrintSteuerItem); }
		}

		/// <summary>
		/// Create instance of the TempPrintSteuerItem class that will be associated with the given adapter.
		/// </summary>
		public static TempPrintSteuerItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Only the key columns are set; the item is associated with the adapter but nothing is
			// written to the store here.
			TempPrintSteuerItem entity = new TempPrintSteuerItem(connID, iD, infodruckId, infodruckDatum);
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintSteuerItem class.
		/// </summary>
		public static TempPrintSteuerItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Passes false, so this overload never asks for an uncommitted snapshot.
			return Fetch (adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a new or the committed instance of the TempPrintSteuerItem class.
		/// </summary>
		public static TempPrintSteuerItem Fetch (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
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
		/// Fetches a new instance of the TempPrintSteuerItem class.
		/// </summary>
		public static TempPrintSteuerItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintSteuerItem>(parameters);
		}

		/// <summary>
		/// Deletes a TempPrintSteuerItem instance from persistent store
		/// </summary>
		public static bool Delete (IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A throwaway item carrying only the key is built so the adapter can locate the record
			// to delete; no fetch happens first.
			TempPrintSteuerItem entity = new TempPrintSteuerItem (connID, iD, infodruckId, infodruckDatum);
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
