/*
 * Maps one Steuerjournal record onto named fields of the EntityItem base, keyed by an integer ID.
 * Each column has a constant field name that the indexer uses on writes and the typed Get calls
 * use on reads. Each nullable column pairs a settable nullable property with a read-only Value
 * property, which reads the same field through the non-nullable getter. The static Create, Fetch
 * and Delete methods bind an item to an IEntityAdapter, and the Fetch overloads all end in one
 * adapter call. EUDreiecksgeschaeft is exposed as a Boolean but stored as a short.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuerjournalItem
	[Serializable()]
	public class SteuerjournalItem:EntityItem
	{
		#region Field List
		/// <summary>
		/// These field names are shared by the property getters, the setters and the ID clause in
		/// Fetch, so renaming one changes which stored field every use reads and writes.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string MandantFieldID = "Mandant";
		public const string TanFieldID = "Tan";
		public const string SteuerartFieldID = "Steuerart";
		public const string SteuercodeFieldID = "Steuercode";
		public const string PeriodeFieldID = "Periode";
		public const string KtoFieldID = "Kto";
		public const string WKzFieldID = "WKz";
		public const string UmsatzEwFieldID = "UmsatzEw";
		public const string UmsatzFwFieldID = "UmsatzFw";
		public const string SteuerEwFieldID = "SteuerEw";
		public const string SteuerFwFieldID = "SteuerFw";
		public const string EULandFieldID = "EULand";
		public const string EUUStIDFieldID = "EUUStID";
		public const string EUDreiecksgeschaeftFieldID = "EUDreiecksgeschaeft";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region SteuerjournalItem()
		public SteuerjournalItem() : 
				base()
		{
		}
		#endregion
		#region SteuerjournalItem(SteuerjournalItem source)
		/// <summary>
		/// Copy constructor, which leaves the copying to the base Clone method.
		/// </summary>
		public SteuerjournalItem(SteuerjournalItem source) : 
				base()
		{
			Clone(source);
		}
		#endregion
		#region Field Properties
		
		public int ID
		{
			get
			{
				return GetInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}
		public short? Mandant
		{
			get
			{
				return GetNullableInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// The Value companions have no setter and are hidden from property browsing and data
		/// binding, so bound views see only the nullable property.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding()]
		public short MandantValue
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
		}
		public int? Tan
		{
			get
			{
				return GetNullableInt32(TanFieldID);
			}
			set
			{
				this[TanFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public int TanValue
		{
			get
			{
				return GetInt32(TanFieldID);
			}
		}
		public string Steuerart
		{
			get
			{
				return GetNullableString(SteuerartFieldID);
			}
			set
			{
				this[SteuerartFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string SteuerartValue
		{
			get
			{
				return GetString(SteuerartFieldID);
			}
		}
		public short? Steuercode
		{
			get
			{
				return GetNullableInt16(SteuercodeFieldID);
			}
			set
			{
				this[SteuercodeFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public short SteuercodeValue
		{
			get
			{
				return GetInt16(SteuercodeFieldID);
			}
		}
		public int? Periode
		{
			get
			{
				return GetNullableInt32(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public int PeriodeValue
		{
			get
			{
				return GetInt32(PeriodeFieldID);
			}
		}
		public string Kto
		{
			get
			{
				return GetNullableString(KtoFieldID);
			}
			set
			{
				this[KtoFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string KtoValue
		{
			get
			{
				return GetString(KtoFieldID);
			}
		}
		public string WKz
		{
			get
			{
				return GetNullableString(WKzFieldID);
			}
			set
			{
				this[WKzFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string WKzValue
		{
			get
			{
				return GetString(WKzFieldID);
			}
		}
		public decimal? UmsatzEw
		{
			get
			{
				return GetNullableDecimal(UmsatzEwFieldID);
			}
			set
			{
				this[UmsatzEwFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal UmsatzEwValue
		{
			get
			{
				return GetDecimal(UmsatzEwFieldID);
			}
		}
		public decimal? UmsatzFw
		{
			get
			{
				return GetNullableDecimal(UmsatzFwFieldID);
			}
			set
			{
				this[UmsatzFwFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal UmsatzFwValue
		{
			get
			{
				return GetDecimal(UmsatzFwFieldID);
			}
		}
		public decimal? SteuerEw
		{
			get
			{
				return GetNullableDecimal(SteuerEwFieldID);
			}
			set
			{
				this[SteuerEwFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerEwValue
		{
			get
			{
				return GetDecimal(SteuerEwFieldID);
			}
		}
		public decimal? SteuerFw
		{
			get
			{
				return GetNullableDecimal(SteuerFwFieldID);
			}
			set
			{
				this[SteuerFwFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerFwValue
		{
			get
			{
				return GetDecimal(SteuerFwFieldID);
			}
		}
		public string EULand
		{
			get
			{
				return GetNullableString(EULandFieldID);
			}
			set
			{
				this[EULandFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string EULandValue
		{
			get
			{
				return GetString(EULandFieldID);
			}
		}
		public string EUUStID
		{
			get
			{
				return GetNullableString(EUUStIDFieldID);
			}
			set
			{
				this[EUUStIDFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public string EUUStIDValue
		{
			get
			{
				return GetString(EUUStIDFieldID);
			}
		}
		/// <summary>
		/// Converts the stored short with Convert.ToBoolean, so any nonzero value reads as true: -1
		/// gives true, 0 gives false, and a stored 1 would also read true.
		/// </summary>
		public bool EUDreiecksgeschaeft
		{
			get
			{
				return Convert.ToBoolean(GetInt16(EUDreiecksgeschaeftFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, both cast to short so the stored value
				// keeps a short type. The early return keeps the false branch from overwriting the
				// -1.
				if (value)
				{
					this[EUDreiecksgeschaeftFieldID] = (short)-1;
					return;
				}
				this[EUDreiecksgeschaeftFieldID] = (short)0;
			}
		}
		/// <summary>
		/// Raw byte array of the row's timestamp field, hidden from browsing and binding like the
		/// Value properties.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding()]
		public byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		#region EntityType
		public override Type EntityType
		{
			get
			{
				return typeof(SteuerjournalItem);
			}
		}
		#endregion
		#region Create, FetchByID, DeleteByID
		/// <summary>
		/// Creates an unsaved item that knows only its adapter; no field, not even ID, is set.
		/// </summary>
		public static SteuerjournalItem Create(IEntityAdapter adapter) 
		{
			return new SteuerjournalItem { Adapter = adapter };
		}
		/// <summary>
		/// Shorthand that fetches by ID with uncommittedSnapshot set to false.
		/// </summary>
		public static SteuerjournalItem Fetch(IEntityAdapter adapter, int iD) 
		{
			return Fetch(adapter, iD, false);		
		}
		/// <summary>
		/// Builds a single-clause query on ID and passes it to the general overload; for example,
		/// iD 42 yields the one clause ID = 42, together with the chosen snapshot flag.
		/// </summary>
		public static SteuerjournalItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);		
		}
		/// <summary>
		/// Every Fetch overload ends here, passing the parameter list to the adapter's generic
		/// Fetch for SteuerjournalItem.
		/// </summary>
		public static SteuerjournalItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuerjournalItem>(parameters);		
		}
		/// <summary>
		/// Deletes by key without loading the row first: a blank item carrying only the ID goes to
		/// TryDelete, and the method returns the IsSucceeded flag of that result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int iD) 
		{
			SteuerjournalItem item = new SteuerjournalItem();
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;		
		}
		#endregion
		#region UpdateConstrainedData
		/// <summary>
		/// Empty override, so a child entity passed here is left unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
