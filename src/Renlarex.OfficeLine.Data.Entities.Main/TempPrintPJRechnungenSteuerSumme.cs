/*
 * Maps one row of a print tax-summary table to an item, keyed by six values: ConnID, ID,
 * PrintPosID, Steuersatz, InfodruckId and InfodruckDatum. Key columns have plain typed properties.
 * Every other column has a nullable property with a setter, plus a read-only ...Value twin that
 * reads the same column through the non-nullable getter and is hidden from binding and browsers.
 * Create, Fetch, Delete and the set's FindItem all take the six keys in one order, with the
 * Decimal Steuersatz fourth, and pass them to the IEntityAdapter or to FindFirst.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	[Serializable]
	public class TempPrintPJRechnungenSteuerSummeItem : EntityItem
	{
		/// <summary>
		/// Column names shared by the getters, the indexer and the clause parameters in Fetch.
		/// SteuersatzFieldID is a key column here, so a Decimal rate is part of each row's
		/// identity.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string PrintPosIDFieldID = "PrintPosID";
		public const string SteuersatzFieldID = "Steuersatz";
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string SteuertextFieldID = "Steuertext";
		public const string SteuertextEuroFieldID = "SteuertextEuro";
		public const string SteuerbasisFieldID = "Steuerbasis";
		public const string SteuerbasisEuroFieldID = "SteuerbasisEuro";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string SteuerbetragEuroFieldID = "SteuerbetragEuro";
		public const string ProzentVonFieldID = "ProzentVon";
		public const string TimestampFieldID = "Timestamp";
	
		#region Constructors

		public TempPrintPJRechnungenSteuerSummeItem()
		{
		}


		/// <summary>
		/// Assigns the six key fields through their setters. The text, amount and Timestamp columns
		/// stay unset until they are written.
		/// </summary>
		public TempPrintPJRechnungenSteuerSummeItem(int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			ConnID = connID;
			ID = iD;
			PrintPosID = printPosID;
			Steuersatz = steuersatz;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Fills the new item from source through the base Clone method instead of copying
		/// properties one at a time.
		/// </summary>
		public TempPrintPJRechnungenSteuerSummeItem(TempPrintPJRechnungenSteuerSummeItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region Entity Properties

		public int ConnID
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerSummeItem.ConnIDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.ConnIDFieldID] = value; }
		}

		public Int16 ID
		{
			get { return GetInt16(TempPrintPJRechnungenSteuerSummeItem.IDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.IDFieldID] = value; }
		}

		public int PrintPosID
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerSummeItem.PrintPosIDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.PrintPosIDFieldID] = value; }
		}

		/// <summary>
		/// Key column typed Decimal. It is passed unchanged into the Fetch clause parameters, into
		/// the key item built by Delete, and into the equality test in FindItem.
		/// </summary>
		public Decimal Steuersatz
		{
			get { return GetDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuersatzFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuersatzFieldID] = value; }
		}

		public int InfodruckId
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerSummeItem.InfodruckIdFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.InfodruckIdFieldID] = value; }
		}

		public DateTime InfodruckDatum
		{
			get { return GetDateTime(TempPrintPJRechnungenSteuerSummeItem.InfodruckDatumFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Steuertext and SteuertextValue read the same column. The first uses GetNullableString
		/// and has a setter; the second uses GetString and has no setter.
		/// </summary>
		public string Steuertext
		{
			get { return GetNullableString(TempPrintPJRechnungenSteuerSummeItem.SteuertextFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuertextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string SteuertextValue
		{
			get { return GetString(TempPrintPJRechnungenSteuerSummeItem.SteuertextFieldID); }
		}

		public string SteuertextEuro
		{
			get { return GetNullableString(TempPrintPJRechnungenSteuerSummeItem.SteuertextEuroFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuertextEuroFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string SteuertextEuroValue
		{
			get { return GetString(TempPrintPJRechnungenSteuerSummeItem.SteuertextEuroFieldID); }
		}

		/// <summary>
		/// Every amount column follows this pair pattern: a Decimal? property for reading and
		/// writing, and a read-only Decimal ...Value property on the same FieldID.
		/// </summary>
		public Decimal? Steuerbasis
		{
			get { return GetNullableDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbasisFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuerbasisFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal SteuerbasisValue
		{
			get { return GetDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbasisFieldID); }
		}

		/// <summary>
		/// The Euro amounts are separate columns from Steuerbasis and Steuerbetrag. Nothing in this
		/// class derives one from the other, so each must be written on its own.
		/// </summary>
		public Decimal? SteuerbasisEuro
		{
			get { return GetNullableDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbasisEuroFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuerbasisEuroFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal SteuerbasisEuroValue
		{
			get { return GetDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbasisEuroFieldID); }
		}

		public Decimal? Steuerbetrag
		{
			get { return GetNullableDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbetragFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuerbetragFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal SteuerbetragValue
		{
			get { return GetDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbetragFieldID); }
		}

		public Decimal? SteuerbetragEuro
		{
			get { return GetNullableDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbetragEuroFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.SteuerbetragEuroFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal SteuerbetragEuroValue
		{
			get { return GetDecimal(TempPrintPJRechnungenSteuerSummeItem.SteuerbetragEuroFieldID); }
		}

		/// <summary>
		/// ProzentVon is stored as text, not as a number, and follows the same nullable/Value
		/// pairing as the other string columns.
		/// </summary>
		public string ProzentVon
		{
			get { return GetNullableString(TempPrintPJRechnungenSteuerSummeItem.ProzentVonFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.ProzentVonFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string ProzentVonValue
		{
			get { return GetString(TempPrintPJRechnungenSteuerSummeItem.ProzentVonFieldID); }
		}

		/// <summary>
		/// Raw byte-array column, read and written as given and hidden from binding and browsers.
		/// The key constructor never sets it.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public byte[] Timestamp
		{
			get { return GetBytes(TempPrintPJRechnungenSteuerSummeItem.TimestampFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerSummeItem.TimestampFieldID] = value; }
		}
		#endregion

		#region Object Overrides
		#endregion

		#region IEntityItem Overrides

		public override Type EntityType
		{
			get { return typeof(TempPrintPJRechnungenSteuerSummeItem); }
		}

		#endregion

		/// <summary>
		/// Builds the item from its six key values and attaches the adapter. No data access happens
		/// here.
		/// </summary>
		public static TempPrintPJRechnungenSteuerSummeItem Create(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPJRechnungenSteuerSummeItem item = new TempPrintPJRechnungenSteuerSummeItem(connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum);
			item.Adapter = adapter;
			return item;
		}

		public static TempPrintPJRechnungenSteuerSummeItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 5, 1, 10, 19.00m, 3, d) comes here with uncommittedSnapshot
		/// false. It adds ConnID=5, ID=1, PrintPosID=10, Steuersatz=19.00m, InfodruckId=3 and
		/// InfodruckDatum=d as clause parameters in that order.
		/// </summary>
		public static TempPrintPJRechnungenSteuerSummeItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot =  uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID,      connID);
			parameters.AddClauseParameter(IDFieldID,      iD);
			parameters.AddClauseParameter(PrintPosIDFieldID,      printPosID);
			parameters.AddClauseParameter(SteuersatzFieldID,      steuersatz);
			parameters.AddClauseParameter(InfodruckIdFieldID,      infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID,      infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Runs the adapter's typed fetch with whatever clause parameters the caller assembled. The
		/// keyed overload above funnels into this one.
		/// </summary>
		public static TempPrintPJRechnungenSteuerSummeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPJRechnungenSteuerSummeItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item with no adapter and passes it to TryDelete. Only the IsSucceeded
		/// flag of the result reaches the caller.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPJRechnungenSteuerSummeItem item = new TempPrintPJRechnungenSteuerSummeItem(connID, iD, printPosID, steuersatz, infodruckId, infodruckDatum);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Empty override: a child entity passed here leaves this item unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	/// <summary>
	/// TempPrintPJRechnungenSteuerSummeへのセット。
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSteuerSummeSet : EntitySet< TempPrintPJRechnungenSteuerSummeItem >
	{ 
		#region Constructors
		
		public TempPrintPJRechnungenSteuerSummeSet()
		{
		}

		#endregion

		#region IEntitySet Overrides

		/// <summary>
		/// Returns the element type, the same value the item's EntityType returns.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPJRechnungenSteuerSummeItem); }
		}
		#endregion

		public static TempPrintPJRechnungenSteuerSummeSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// No clause parameters are added, so only the snapshot flag is set on the query.
		/// </summary>
		public static TempPrintPJRechnungenSteuerSummeSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		public static TempPrintPJRechnungenSteuerSummeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPJRechnungenSteuerSummeSet>(parameters);
		}

		/// <summary>
		/// Searches the items already held in the set. The literal names must match the item's
		/// FieldID constants, because each argument is compared with AddEquals under that name.
		/// FindFirst returns the first item that matches all six values.
		/// </summary>
		public TempPrintPJRechnungenSteuerSummeItem FindItem(int connID, Int16 iD, int printPosID, Decimal steuersatz, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID",      connID);
			predicate.AddEquals("ID",      iD);
			predicate.AddEquals("PrintPosID",      printPosID);
			predicate.AddEquals("Steuersatz",      steuersatz);
			predicate.AddEquals("InfodruckId",      infodruckId);
			predicate.AddEquals("InfodruckDatum",      infodruckDatum);
			return FindFirst(predicate);
		}
	}
}
