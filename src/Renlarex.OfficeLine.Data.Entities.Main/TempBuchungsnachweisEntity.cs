/*
 * Maps rows of the TempBuchungsnachweis table onto TempBuchungsnachweisItem and collects them in
 * TempBuchungsnachweisSet. Unlike the two TempBuchungserfassung entities, a row here is identified
 * by ConnID and ID only, so Create, the keyed Fetch, Delete and FindItem take two key values.
 * Every property reads and writes through the base class with its field ID constant as key. All
 * static Fetch overloads end in one generic adapter call with a QueryParameterList. Soll, Haben
 * and Steuer are kept as separate nullable decimal columns.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to the '[[TempBuchungsnachweis]]' table (or equivalent).<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungsnachweisItem : EntityItem
	{
		// Public field IDs
		
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// ConnIDFieldID and IDFieldID are the only key columns that Fetch, Delete and FindItem
		/// use.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string KtoFieldID = "Kto";
		public const string KtoTypFieldID = "KtoTyp";
		public const string GegenKtoFieldID = "GegenKto";
		public const string SollFieldID = "Soll";
		public const string HabenFieldID = "Haben";
		public const string SteuerFieldID = "Steuer";
		public const string WKzFieldID = "WKz";
		public const string SteuercodeFieldID = "Steuercode";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string KostenrechnungFieldID = "Kostenrechnung";
		public const string TimestampFieldID = "Timestamp";
		

		
		// Constructors
		public TempBuchungsnachweisItem() {}
		/// <summary>
		/// Sets only ConnID, so ID must be assigned separately before the item addresses one row.
		/// </summary>
		public TempBuchungsnachweisItem(int connID)
		{
			ConnID = connID;
		}
		/// <summary>
		/// Copying is delegated to the base Clone method.
		/// </summary>
		public TempBuchungsnachweisItem(TempBuchungsnachweisItem source)
		{
			Clone(source);
		}
		
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		public string Kto
		{
			get { return GetNullableString(KtoFieldID); }
			set { this[KtoFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KtoValue
		{
			get { return GetString(KtoFieldID); }
		}
		
		/// <summary>
		/// KtoTyp is a nullable short, and KtoTypValue below gives its plain short value via
		/// GetInt16.
		/// </summary>
		public short? KtoTyp
		{
			get { return GetNullableInt16(KtoTypFieldID); }
			set { this[KtoTypFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public short KtoTypValue
		{
			get { return GetInt16(KtoTypFieldID); }
		}
		
		public string GegenKto
		{
			get { return GetNullableString(GegenKtoFieldID); }
			set { this[GegenKtoFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string GegenKtoValue
		{
			get { return GetString(GegenKtoFieldID); }
		}
		
		/// <summary>
		/// Soll and Haben are separate columns, each nullable with its own read-only Value
		/// property. Nothing in this class relates them to each other or to Steuer.
		/// </summary>
		public decimal? Soll
		{
			get { return GetNullableDecimal(SollFieldID); }
			set { this[SollFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SollValue
		{
			get { return GetDecimal(SollFieldID); }
		}
		
		public decimal? Haben
		{
			get { return GetNullableDecimal(HabenFieldID); }
			set { this[HabenFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal HabenValue
		{
			get { return GetDecimal(HabenFieldID); }
		}
		
		public decimal? Steuer
		{
			get { return GetNullableDecimal(SteuerFieldID); }
			set { this[SteuerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SteuerValue
		{
			get { return GetDecimal(SteuerFieldID); }
		}
		
		public string WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string WKzValue
		{
			get { return GetString(WKzFieldID); }
		}
		
		/// <summary>
		/// Steuercode is a string here, unlike the nullable short column of the same name in
		/// TempBuchungserfassungSDivItem.
		/// </summary>
		public string Steuercode
		{
			get { return GetNullableString(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string SteuercodeValue
		{
			get { return GetString(SteuercodeFieldID); }
		}
		
		public string Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}
		
		/// <summary>
		/// Short flag: -1 for true and 0 for false. Convert.ToBoolean makes any nonzero stored
		/// value read as true, so a stored 1 reads true but is rewritten as -1 when true is set.
		/// </summary>
		public bool Kostenrechnung
		{
			get { return Convert.ToBoolean(GetInt16(KostenrechnungFieldID)); }
			set
			{
				if (value)
				{
					this[KostenrechnungFieldID] = (short)-1;
				}
				else
				{
					this[KostenrechnungFieldID] = (short)0;
				}
			}
		}
		/// <summary>
		/// Timestamp is exposed as a raw byte array, hidden from designers and without a Value
		/// twin.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		// Entity Type
		public override global::System.Type EntityType
		{
			get { return typeof(TempBuchungsnachweisItem); }
		}
		
		
		// Static "Create" Method
		public static TempBuchungsnachweisItem Create(IEntityAdapter adapter, int connID)
		{
			// Sets ConnID and the adapter only; ID stays unset until the caller assigns it.
			var entity = new TempBuchungsnachweisItem(connID);
			entity.Adapter = adapter;
			return entity;
		}

		// Static "Fetch" Method
		public static TempBuchungsnachweisItem Fetch(IEntityAdapter adapter, int connID, int iD)
		{
			// Sets uncommittedSnapshot to false and forwards both key values.
			return Fetch(adapter, connID, iD, false);
		}
		
		// Static "Fetch" Method with snapshot isolation
		public static TempBuchungsnachweisItem Fetch(IEntityAdapter adapter, int connID, int iD, bool uncommittedSnapshot)
		{
			// Adds two clause parameters, ConnID and ID, keyed by the field ID constants, plus the
			// snapshot flag.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" Method with parameter list
		public static TempBuchungsnachweisItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Every keyed item fetch reaches the adapter through this call.
			return adapter.Fetch<TempBuchungsnachweisItem>(parameters);
		}

		// Static "Delete" method
		public static bool Delete(IEntityAdapter adapter, int connID, int iD)
		{
			// The delete needs only a transient item with ConnID and ID, and the TryDelete result
			// is reduced to IsSucceeded.
			var item = new TempBuchungsnachweisItem(connID);
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		// Update Parent Entities (if applicable)
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// No parent entities are specified...
		}
	}
	
	/// <summary>
	/// Provides access to a set of '[[TempBuchungsnachweis]]' instances.<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungsnachweisSet : EntitySet<TempBuchungsnachweisItem>
	{
		// Constructors
		public TempBuchungsnachweisSet() : base() {}

		
		// Entity Type
		public override global::System.Type EntityType
		{
			// Reports the item type, not the set type.
			get { return typeof(TempBuchungsnachweisItem); }
		}
		
		// Static "Fetch" method that returns every item
		public static TempBuchungsnachweisSet Fetch(IEntityAdapter adapter)
		{
			// Forwards with uncommittedSnapshot set to false.
			return Fetch(adapter, false);
		}
		// Static "Fetch" method with snapshot isolation
		public static TempBuchungsnachweisSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so no key filter reaches the adapter and the whole
			// table is requested.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" method with parameter list
		public static TempBuchungsnachweisSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Makes the same generic adapter call as the item Fetch, typed to the set.
			return adapter.Fetch<TempBuchungsnachweisSet>(parameters);
		}
		
		public TempBuchungsnachweisItem FindItem(int connID, int iD)
		{
			// Tests equality on ConnID and ID over the items this set already holds, without
			// calling the adapter. The literals must stay equal to the item's field ID constants.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("ID", iD);
			return FindFirst(predicate);
		}
	}
}
