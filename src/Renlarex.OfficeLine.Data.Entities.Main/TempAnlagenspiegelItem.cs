/*
 * Holds one record keyed by Kto, Anlage, Jahr and ConnID, with two nullable text fields, many
 * nullable decimal amounts and a Timestamp byte array. Every property reads and writes through the
 * base EntityItem field store under the FieldID string constants. Those same strings are used as
 * clause names in the Fetch query, so each one is both a storage key and a filter column. The
 * static Create, Fetch and Delete methods take an IEntityAdapter and the four key values in the
 * keyed constructor's order. They build either an item or a QueryParameterList from those values
 * and hand it to the adapter.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class TempAnlagenspiegelItem : EntityItem
	{
		#region field ids
		
		/// <summary>
		/// Kto, Anlage, Jahr and ConnID are the key fields. Both Fetch and Delete put exactly these
		/// four into the query or into the key-only item, so renaming one of these strings changes
		/// the stored field name and the filter column together.
		/// </summary>
		public const string KtoFieldID = "Kto";
		public const string AnlageFieldID = "Anlage";
		public const string JahrFieldID = "Jahr";
		public const string ConnIDFieldID = "ConnID";
		public const string BezFestkontoFieldID = "BezFestkonto";
		public const string BezAnlageFieldID = "BezAnlage";
		public const string AfAAusRechtsnachfolgeFieldID = "AfAAusRechtsnachfolge";
		public const string AnschaffungskostenFieldID = "Anschaffungskosten";
		public const string AnschaffungskostenEndeFieldID = "AnschaffungskostenEnde";
		public const string ZugangFieldID = "Zugang";
		public const string AbgangFieldID = "Abgang";
		public const string UmbuchungFieldID = "Umbuchung";
		public const string ZuschreibungFieldID = "Zuschreibung";
		/// <summary>
		/// These three field ID strings begin with a lowercase "kum", while the matching properties
		/// are named KumAfABeginn, KumAfA and KumRestbuchwert. The string, not the property name,
		/// is the key that is written and read, so keep the lowercase spelling when editing these.
		/// </summary>
		public const string kumAfABeginnFieldID = "kumAfABeginn";
		public const string kumAfAFieldID = "kumAfA";
		public const string RestbuchwertFieldID = "Restbuchwert";
		public const string kumRestbuchwertFieldID = "kumRestbuchwert";
		public const string AfAFieldID = "AfA";
		public const string AfAAbgangFieldID = "AfAAbgang";
		public const string AfAUmbuchungFieldID = "AfAUmbuchung";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region constructors
		
		/// <summary>
		/// Leaves every field unset and assigns no adapter.
		/// </summary>
		public TempAnlagenspiegelItem()
		{
		}
		
		/// <summary>
		/// Sets only the four key fields. Unlike Create, it leaves Adapter unassigned, so an item
		/// built here has no adapter until one is given.
		/// </summary>
		public TempAnlagenspiegelItem(string kto, string anlage, short jahr, int connID)
		{
			Kto = kto;
			Anlage = anlage;
			Jahr = jahr;
			ConnID = connID;
		}
		
		/// <summary>
		/// Copies the state of source through the base Clone method instead of assigning fields one
		/// by one.
		/// </summary>
		public TempAnlagenspiegelItem(TempAnlagenspiegelItem source)
		{
			Clone(source);
		}
		#endregion
		#region properties
		
		public string Kto
		{
			get
			{
				return GetString(KtoFieldID);
			}
			set
			{
				this[KtoFieldID] = value;
			}
		}
		
		public string Anlage
		{
			get
			{
				return GetString(AnlageFieldID);
			}
			set
			{
				this[AnlageFieldID] = value;
			}
		}
		
		public short Jahr
		{
			get
			{
				return GetInt16(JahrFieldID);
			}
			set
			{
				this[JahrFieldID] = value;
			}
		}
		
		public int ConnID
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		
		/// <summary>
		/// This property reads through GetNullableString, while BezFestkontoValue below reads the
		/// same field through GetString. The two getters can therefore give different results when
		/// the field holds no value.
		/// </summary>
		public string BezFestkonto
		{
			get
			{
				return GetNullableString(BezFestkontoFieldID);
			}
			set
			{
				this[BezFestkontoFieldID] = value;
			}
		}
		
		/// <summary>
		/// A read-only second view of the BezFestkonto field, marked Browsable(false) and
		/// HiddenForDataBinding so that only the nullable property is offered for browsing.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezFestkontoValue
		{
			get
			{
				return GetString(BezFestkontoFieldID);
			}
		}
		
		public string BezAnlage
		{
			get
			{
				return GetNullableString(BezAnlageFieldID);
			}
			set
			{
				this[BezAnlageFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BezAnlageValue
		{
			get
			{
				return GetString(BezAnlageFieldID);
			}
		}
		
		/// <summary>
		/// Every decimal amount from here on follows the same pair pattern. A settable nullable
		/// property reads through GetNullableDecimal, and a read-only "…Value" property reads the
		/// same field through GetDecimal for callers that want a plain decimal.
		/// </summary>
		public decimal? AfAAusRechtsnachfolge
		{
			get
			{
				return GetNullableDecimal(AfAAusRechtsnachfolgeFieldID);
			}
			set
			{
				this[AfAAusRechtsnachfolgeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AfAAusRechtsnachfolgeValue
		{
			get
			{
				return GetDecimal(AfAAusRechtsnachfolgeFieldID);
			}
		}
		
		public decimal? Anschaffungskosten
		{
			get
			{
				return GetNullableDecimal(AnschaffungskostenFieldID);
			}
			set
			{
				this[AnschaffungskostenFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AnschaffungskostenValue
		{
			get
			{
				return GetDecimal(AnschaffungskostenFieldID);
			}
		}
		
		public decimal? AnschaffungskostenEnde
		{
			get
			{
				return GetNullableDecimal(AnschaffungskostenEndeFieldID);
			}
			set
			{
				this[AnschaffungskostenEndeFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AnschaffungskostenEndeValue
		{
			get
			{
				return GetDecimal(AnschaffungskostenEndeFieldID);
			}
		}
		
		public decimal? Zugang
		{
			get
			{
				return GetNullableDecimal(ZugangFieldID);
			}
			set
			{
				this[ZugangFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZugangValue
		{
			get
			{
				return GetDecimal(ZugangFieldID);
			}
		}
		
		public decimal? Abgang
		{
			get
			{
				return GetNullableDecimal(AbgangFieldID);
			}
			set
			{
				this[AbgangFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AbgangValue
		{
			get
			{
				return GetDecimal(AbgangFieldID);
			}
		}
		
		public decimal? Umbuchung
		{
			get
			{
				return GetNullableDecimal(UmbuchungFieldID);
			}
			set
			{
				this[UmbuchungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal UmbuchungValue
		{
			get
			{
				return GetDecimal(UmbuchungFieldID);
			}
		}
		
		public decimal? Zuschreibung
		{
			get
			{
				return GetNullableDecimal(ZuschreibungFieldID);
			}
			set
			{
				this[ZuschreibungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZuschreibungValue
		{
			get
			{
				return GetDecimal(ZuschreibungFieldID);
			}
		}
		
		public decimal? KumAfABeginn
		{
			get
			{
				return GetNullableDecimal(kumAfABeginnFieldID);
			}
			set
			{
				this[kumAfABeginnFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal KumAfABeginnValue
		{
			get
			{
				return GetDecimal(kumAfABeginnFieldID);
			}
		}
		
		public decimal? KumAfA
		{
			get
			{
				return GetNullableDecimal(kumAfAFieldID);
			}
			set
			{
				this[kumAfAFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal KumAfAValue
		{
			get
			{
				return GetDecimal(kumAfAFieldID);
			}
		}
		
		public decimal? Restbuchwert
		{
			get
			{
				return GetNullableDecimal(RestbuchwertFieldID);
			}
			set
			{
				this[RestbuchwertFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RestbuchwertValue
		{
			get
			{
				return GetDecimal(RestbuchwertFieldID);
			}
		}
		
		public decimal? KumRestbuchwert
		{
			get
			{
				return GetNullableDecimal(kumRestbuchwertFieldID);
			}
			set
			{
				this[kumRestbuchwertFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal KumRestbuchwertValue
		{
			get
			{
				return GetDecimal(kumRestbuchwertFieldID);
			}
		}
		
		public decimal? AfA
		{
			get
			{
				return GetNullableDecimal(AfAFieldID);
			}
			set
			{
				this[AfAFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AfAValue
		{
			get
			{
				return GetDecimal(AfAFieldID);
			}
		}
		
		public decimal? AfAAbgang
		{
			get
			{
				return GetNullableDecimal(AfAAbgangFieldID);
			}
			set
			{
				this[AfAAbgangFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AfAAbgangValue
		{
			get
			{
				return GetDecimal(AfAAbgangFieldID);
			}
		}
		
		public decimal? AfAUmbuchung
		{
			get
			{
				return GetNullableDecimal(AfAUmbuchungFieldID);
			}
			set
			{
				this[AfAUmbuchungFieldID] = value;
			}
		}
		
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AfAUmbuchungValue
		{
			get
			{
				return GetDecimal(AfAUmbuchungFieldID);
			}
		}
		
		/// <summary>
		/// Stores the whole byte array under the Timestamp field. Like the "…Value" properties, it
		/// is marked hidden and non-browsable.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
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
		#region parent accessors
		#endregion
		#region operations
		/// <summary>
		/// Returns this concrete item type for the base class to use.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(Renlarex.OfficeLine.Data.Entities.Main.TempAnlagenspiegelItem);
			}
		}
		#endregion
		#region specific operations
		
		/// <summary>
		/// Builds a key-only item with the four-argument constructor and then attaches the adapter.
		/// No Fetch call is made, so only the key fields are set on the result.
		/// </summary>
		public static TempAnlagenspiegelItem Create(IEntityAdapter adapter, string kto, string anlage, short jahr, int connID)
		{
			TempAnlagenspiegelItem item = new TempAnlagenspiegelItem(kto, anlage, jahr, connID);
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// A shortcut to the six-argument overload that passes false for uncommittedSnapshot.
		/// </summary>
		public static TempAnlagenspiegelItem Fetch(IEntityAdapter adapter, string kto, string anlage, short jahr, int connID)
		{
			return TempAnlagenspiegelItem.Fetch(adapter, kto, anlage, jahr, connID, false);
		}
		
		/// <summary>
		/// Sets the UncommittedSnapshot flag and adds one clause parameter per key field, then
		/// delegates to the QueryParameterList overload. For example, ("1000", "A1", 2020, 5)
		/// yields four clauses: Kto = "1000", Anlage = "A1", Jahr = 2020 and ConnID = 5.
		/// </summary>
		public static TempAnlagenspiegelItem Fetch(IEntityAdapter adapter, string kto, string anlage, short jahr, int connID, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(KtoFieldID, kto);
			queryParameters.AddClauseParameter(AnlageFieldID, anlage);
			queryParameters.AddClauseParameter(JahrFieldID, jahr);
			queryParameters.AddClauseParameter(ConnIDFieldID, connID);
			return TempAnlagenspiegelItem.Fetch(adapter, queryParameters);
		}
		
		/// <summary>
		/// Every Fetch overload ends here. The adapter's generic Fetch produces the item from the
		/// given parameters.
		/// </summary>
		public static TempAnlagenspiegelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAnlagenspiegelItem>(parameters);
		}
		
		/// <summary>
		/// Deletes without fetching first. A new item holding only the four key values is passed to
		/// TryDelete, and the result's IsSucceeded is returned as the bool.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string kto, string anlage, short jahr, int connID)
		{
			TempAnlagenspiegelItem item = new TempAnlagenspiegelItem(kto, anlage, jahr, connID);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// An empty override, so passing a child entity changes nothing on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		
		#endregion
	}
}
