/*
 * Maps one row of the TempBuchungserfassungSDiv table onto TempBuchungserfassungSDivItem and
 * groups such rows in TempBuchungserfassungSDivSet. Every property reads and writes its column
 * through the base class, using the field ID constants as keys, so the constants, the indexer and
 * the query parameters must stay in step. A row is identified by ConnID, Erfassung and ID
 * together, and the keyed Fetch, Delete and FindItem all take those three values. The static Fetch
 * overloads chain down to one that hands a QueryParameterList to the IEntityAdapter, while
 * FindItem searches only the items a set already holds.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Provides access to the '[[TempBuchungserfassungSDiv]]' table (or equivalent).<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungserfassungSDivItem : EntityItem
	{
		// Public field IDs
		
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// ConnIDFieldID, ErfassungFieldID and IDFieldID name the three key columns. Renaming any
		/// of them changes the clause parameters built by the keyed Fetch, and FindItem in the set
		/// repeats the same names as string literals, so both places must change together.
		/// </summary>
		public const string ErfassungFieldID = "Erfassung";
		public const string IDFieldID = "ID";
		public const string SaKtoFieldID = "SaKto";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string BuchungsbetragFieldID = "Buchungsbetrag";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuerberechnungFieldID = "Steuerberechnung";
		public const string SteuersatzFieldID = "Steuersatz";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string KstRechnungFieldID = "KstRechnung";
		public const string KstStelleFieldID = "KstStelle";
		public const string KstTraegerFieldID = "KstTraeger";
		public const string AkzFieldID = "Akz";
		public const string EULandFieldID = "EULand";
		public const string EUUStIDFieldID = "EUUStID";
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		public const string TimestampFieldID = "Timestamp";
		

		
		// Constructors
		public TempBuchungserfassungSDivItem() {}
		/// <summary>
		/// Sets only ConnID and Erfassung, so ID stays unset. An item built here does not address a
		/// single row until ID is assigned, as Delete does after calling this constructor.
		/// </summary>
		public TempBuchungserfassungSDivItem(int connID, short erfassung)
		{
			ConnID = connID;
			Erfassung = erfassung;
		}
		/// <summary>
		/// Copying is left to the base Clone method; no property is set here directly.
		/// </summary>
		public TempBuchungserfassungSDivItem(TempBuchungserfassungSDivItem source)
		{
			Clone(source);
		}
		
		public int ConnID
		{
			// The key getters read the stored value with GetInt32 or GetInt16, and the setters
			// write through the base indexer under the matching field ID.
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public short Erfassung
		{
			get { return GetInt16(ErfassungFieldID); }
			set { this[ErfassungFieldID] = value; }
		}
		
		public int ID
		{
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		public string SaKto
		{
			get { return GetNullableString(SaKtoFieldID); }
			set { this[SaKtoFieldID] = value; }
		}
		/// <summary>
		/// A second accessor for the same SaKto column. It reads through GetString rather than
		/// GetNullableString, has no setter and is hidden from designers by Browsable(false). The
		/// other ...Value properties in this class follow the same pattern for their own columns.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string SaKtoValue
		{
			get { return GetString(SaKtoFieldID); }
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
		
		public decimal? Buchungsbetrag
		{
			get { return GetNullableDecimal(BuchungsbetragFieldID); }
			set { this[BuchungsbetragFieldID] = value; }
		}
		/// <summary>
		/// Non-nullable decimal view of Buchungsbetrag, read via GetDecimal, for callers that need
		/// a plain value instead of decimal?.
		/// </summary>
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal BuchungsbetragValue
		{
			get { return GetDecimal(BuchungsbetragFieldID); }
		}
		
		/// <summary>
		/// Steuercode is a nullable short in this table, whereas TempBuchungsnachweisItem stores a
		/// column of the same name as a string.
		/// </summary>
		public short? Steuercode
		{
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			get { return GetInt16(SteuercodeFieldID); }
		}
		
		public short? Steuerberechnung
		{
			get { return GetNullableInt16(SteuerberechnungFieldID); }
			set { this[SteuerberechnungFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public short SteuerberechnungValue
		{
			get { return GetInt16(SteuerberechnungFieldID); }
		}
		
		public decimal? Steuersatz
		{
			get { return GetNullableDecimal(SteuersatzFieldID); }
			set { this[SteuersatzFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SteuersatzValue
		{
			get { return GetDecimal(SteuersatzFieldID); }
		}
		
		public decimal? Steuerbetrag
		{
			get { return GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public decimal SteuerbetragValue
		{
			get { return GetDecimal(SteuerbetragFieldID); }
		}
		
		/// <summary>
		/// Stored as a short flag: the setter writes -1 for true and 0 for false, and the getter
		/// passes the stored short to Convert.ToBoolean, so any nonzero value reads as true. For
		/// example, a row holding 1 reads true, but writing true back stores -1.
		/// </summary>
		public bool KstRechnung
		{
			get { return Convert.ToBoolean(GetInt16(KstRechnungFieldID)); }
			set
			{
				if (value)
				{
					this[KstRechnungFieldID] = (short)-1;
				}
				else
				{
					this[KstRechnungFieldID] = (short)0;
				}
			}
		}
		
		public string KstStelle
		{
			get { return GetNullableString(KstStelleFieldID); }
			set { this[KstStelleFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstStelleValue
		{
			get { return GetString(KstStelleFieldID); }
		}
		
		public string KstTraeger
		{
			get { return GetNullableString(KstTraegerFieldID); }
			set { this[KstTraegerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string KstTraegerValue
		{
			get { return GetString(KstTraegerFieldID); }
		}
		
		public string Akz
		{
			get { return GetNullableString(AkzFieldID); }
			set { this[AkzFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string AkzValue
		{
			get { return GetString(AkzFieldID); }
		}
		
		public string EULand
		{
			get { return GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string EULandValue
		{
			get { return GetString(EULandFieldID); }
		}
		
		public string EUUStID
		{
			get { return GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}
		[HiddenForDataBinding]
		[global::System.ComponentModel.Browsable(false)]
		public string EUUStIDValue
		{
			get { return GetString(EUUStIDFieldID); }
		}
		
		/// <summary>
		/// Uses the same short-flag encoding as KstRechnung: -1 for true, 0 for false, and any
		/// nonzero short read back as true.
		/// </summary>
		public bool EUDreiecksgeschaeft
		{
			get { return Convert.ToBoolean(GetInt16(EUDreiecksgeschaeftFieldID)); }
			set
			{
				if (value)
				{
					this[EUDreiecksgeschaeftFieldID] = (short)-1;
				}
				else
				{
					this[EUDreiecksgeschaeftFieldID] = (short)0;
				}
			}
		}
		/// <summary>
		/// Raw byte array of the Timestamp column, kept out of designers. Unlike the other columns
		/// it has no separate nullable and Value pair.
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
			// Reports the item type, which is the same type the set's EntityType returns.
			get { return typeof(TempBuchungserfassungSDivItem); }
		}
		
		
		// Static "Create" Method
		public static TempBuchungserfassungSDivItem Create(IEntityAdapter adapter, int connID, short erfassung)
		{
			// Builds the item with ConnID and Erfassung only, then stores the adapter in the
			// Adapter property. Nothing is read or written here, and ID is left for the caller to
			// assign.
			var entity = new TempBuchungserfassungSDivItem(connID, erfassung);
			entity.Adapter = adapter;
			return entity;
		}

		// Static "Fetch" Method
		public static TempBuchungserfassungSDivItem Fetch(IEntityAdapter adapter, int connID, short erfassung, int iD)
		{
			// Defaults uncommittedSnapshot to false and forwards the key to the overload below.
			return Fetch(adapter, connID, erfassung, iD, false);
		}
		
		// Static "Fetch" Method with snapshot isolation
		public static TempBuchungserfassungSDivItem Fetch(IEntityAdapter adapter, int connID, short erfassung, int iD, bool uncommittedSnapshot)
		{
			// Builds the filter with one clause parameter per key column, keyed by the field ID
			// constants, and sets the UncommittedSnapshot flag from the caller.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(ErfassungFieldID, erfassung);
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" Method with parameter list
		public static TempBuchungserfassungSDivItem Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Every keyed overload ends here, and the adapter's generic Fetch turns the parameter
			// list into the result item.
			return adapter.Fetch<TempBuchungserfassungSDivItem>(parameters);
		}

		// Static "Delete" method
		public static bool Delete(IEntityAdapter adapter, int connID, short erfassung, int iD)
		{
			// Delete needs no loaded row. A transient item carrying only ConnID, Erfassung and ID
			// is handed to TryDelete, and its result is reduced to IsSucceeded, so the caller
			// receives only true or false.
			var item = new TempBuchungserfassungSDivItem(connID, erfassung);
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
	/// Provides access to a set of '[[TempBuchungserfassungSDiv]]' instances.<br />
	/// </summary>
	
	[global::System.Serializable]
	public class TempBuchungserfassungSDivSet : EntitySet<TempBuchungserfassungSDivItem>
	{
		// Constructors
		public TempBuchungserfassungSDivSet() : base() {}

		
		// Entity Type
		public override global::System.Type EntityType
		{
			// Returns the item type rather than the set type, so both classes report
			// TempBuchungserfassungSDivItem.
			get { return typeof(TempBuchungserfassungSDivItem); }
		}
		
		// Static "Fetch" method that returns every item
		public static TempBuchungserfassungSDivSet Fetch(IEntityAdapter adapter)
		{
			// Forwards with uncommittedSnapshot set to false.
			return Fetch(adapter, false);
		}
		// Static "Fetch" method with snapshot isolation
		public static TempBuchungserfassungSDivSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			// No clause parameter is added, so the snapshot flag is the only setting passed to the
			// adapter. This is what lets the set fetch every row.
			var parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, parameters);
		}
		
		// Static "Fetch" method with parameter list
		public static TempBuchungserfassungSDivSet Fetch(IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters)
		{
			// Makes the same adapter call as the item's Fetch, but typed to the set, so the
			// adapter fills a TempBuchungserfassungSDivSet.
			return adapter.Fetch<TempBuchungserfassungSDivSet>(parameters);
		}
		
		public TempBuchungserfassungSDivItem FindItem(int connID, short erfassung, int iD)
		{
			// Matches all three key columns by equality against the items already in this set. No
			// adapter is used, so a row that was not fetched into the set cannot be found. The
			// literals must match the item class's field ID constants.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("ConnID", connID);
			predicate.AddEquals("Erfassung", erfassung);
			predicate.AddEquals("ID", iD);
			return FindFirst(predicate);
		}
	}
}
