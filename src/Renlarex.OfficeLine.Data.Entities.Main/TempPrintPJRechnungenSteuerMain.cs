/*
 * Maps one row of a print table, keyed by five values (ConnID, ID, PrintPosID, InfodruckId,
 * InfodruckDatum), to an item object, and gathers such items in a set. Each property reads its
 * column through a typed getter of EntityItem and writes through the base indexer, using the
 * FieldID constants as column keys. The item's static Create, Fetch and Delete and the set's
 * FindItem take the same five key values in the same order. They hand the work to an
 * IEntityAdapter or to the set's FindFirst.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	[Serializable]
	public class TempPrintPJRechnungenSteuerMainItem : EntityItem
	{
		/// <summary>
		/// Column names serve as keys for the typed getters and the indexer. The five key constants
		/// are also the clause parameter names in Fetch, so renaming one changes the column a query
		/// filters on.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string PrintPosIDFieldID = "PrintPosID";
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string PrintPosTypeFieldID = "PrintPosType";
		public const string TimestampFieldID = "Timestamp";
	
		#region Constructors

		public TempPrintPJRechnungenSteuerMainItem()
		{
		}


		/// <summary>
		/// Sets only the five key fields. PrintPosType and Timestamp stay unset, and no adapter is
		/// attached; Create attaches one.
		/// </summary>
		public TempPrintPJRechnungenSteuerMainItem(int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			ConnID = connID;
			ID = iD;
			PrintPosID = printPosID;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Fills the new item from source through the base Clone method rather than by assigning
		/// properties one by one.
		/// </summary>
		public TempPrintPJRechnungenSteuerMainItem(TempPrintPJRechnungenSteuerMainItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region Entity Properties

		public int ConnID
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerMainItem.ConnIDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.ConnIDFieldID] = value; }
		}

		public Int16 ID
		{
			get { return GetInt16(TempPrintPJRechnungenSteuerMainItem.IDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.IDFieldID] = value; }
		}

		public int PrintPosID
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerMainItem.PrintPosIDFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.PrintPosIDFieldID] = value; }
		}

		public int InfodruckId
		{
			get { return GetInt32(TempPrintPJRechnungenSteuerMainItem.InfodruckIdFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.InfodruckIdFieldID] = value; }
		}

		public DateTime InfodruckDatum
		{
			get { return GetDateTime(TempPrintPJRechnungenSteuerMainItem.InfodruckDatumFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// PrintPosType and PrintPosTypeValue read the same column. The first uses the nullable
		/// getter and has a setter. The second uses the plain Int16 getter, has no setter, and is
		/// kept out of data binding and property browsers.
		/// </summary>
		public Int16? PrintPosType
		{
			get { return GetNullableInt16(TempPrintPJRechnungenSteuerMainItem.PrintPosTypeFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.PrintPosTypeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Int16 PrintPosTypeValue
		{
			get { return GetInt16(TempPrintPJRechnungenSteuerMainItem.PrintPosTypeFieldID); }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public byte[] Timestamp
		{
			get { return GetBytes(TempPrintPJRechnungenSteuerMainItem.TimestampFieldID); }
			set	{ this[TempPrintPJRechnungenSteuerMainItem.TimestampFieldID] = value; }
		}
		#endregion

		#region Object Overrides
		#endregion

		#region IEntityItem Overrides

		public override Type EntityType
		{
			get { return typeof(TempPrintPJRechnungenSteuerMainItem); }
		}

		#endregion

		/// <summary>
		/// Builds the item from its key values and attaches the adapter. Nothing is read from or
		/// written to the adapter at this point.
		/// </summary>
		public static TempPrintPJRechnungenSteuerMainItem Create(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPJRechnungenSteuerMainItem item = new TempPrintPJRechnungenSteuerMainItem(connID, iD, printPosID, infodruckId, infodruckDatum);
			item.Adapter = adapter;
			return item;
		}

		public static TempPrintPJRechnungenSteuerMainItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, printPosID, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 5, 1, 10, 3, d) reaches this overload with uncommittedSnapshot
		/// false. It adds ConnID=5, ID=1, PrintPosID=10, InfodruckId=3 and InfodruckDatum=d as
		/// clause parameters in that order, then lets the adapter run the fetch.
		/// </summary>
		public static TempPrintPJRechnungenSteuerMainItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot =  uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID,      connID);
			parameters.AddClauseParameter(IDFieldID,      iD);
			parameters.AddClauseParameter(PrintPosIDFieldID,      printPosID);
			parameters.AddClauseParameter(InfodruckIdFieldID,      infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID,      infodruckDatum);
			return Fetch(adapter, parameters);
		}

		public static TempPrintPJRechnungenSteuerMainItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPJRechnungenSteuerMainItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item with no adapter attached and passes it to the adapter's
		/// TryDelete. The caller gets only the IsSucceeded flag of the result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPJRechnungenSteuerMainItem item = new TempPrintPJRechnungenSteuerMainItem(connID, iD, printPosID, infodruckId, infodruckDatum);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Empty override, so a child entity passed here changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
	/// <summary>
	/// TempPrintPJRechnungenSteuerMainへのセット。
	/// </summary>
	[Serializable]
	public class TempPrintPJRechnungenSteuerMainSet : EntitySet< TempPrintPJRechnungenSteuerMainItem >
	{ 
		#region Constructors
		
		public TempPrintPJRechnungenSteuerMainSet()
		{
		}

		#endregion

		#region IEntitySet Overrides

		/// <summary>
		/// Reports the element type, not the set type, which matches the item's own EntityType.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPJRechnungenSteuerMainItem); }
		}
		#endregion

		public static TempPrintPJRechnungenSteuerMainSet Fetch(IEntityAdapter adapter)
		{
			return Fetch(adapter, false);
		}

		/// <summary>
		/// Adds no clause parameters, unlike the item's keyed Fetch, so only the snapshot flag is
		/// set on the query.
		/// </summary>
		public static TempPrintPJRechnungenSteuerMainSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		public static TempPrintPJRechnungenSteuerMainSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPJRechnungenSteuerMainSet>(parameters);
		}

		/// <summary>
		/// Searches the items already held in the set, without the adapter. Each key becomes an
		/// equality test under a literal name that matches the item's FieldID constants, and
		/// FindFirst returns the first item that passes all five tests.
		/// </summary>
		public TempPrintPJRechnungenSteuerMainItem FindItem(int connID, Int16 iD, int printPosID, int infodruckId, DateTime infodruckDatum)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID",      connID);
			predicate.AddEquals("ID",      iD);
			predicate.AddEquals("PrintPosID",      printPosID);
			predicate.AddEquals("InfodruckId",      infodruckId);
			predicate.AddEquals("InfodruckDatum",      infodruckDatum);
			return FindFirst(predicate);
		}
	}
}
