/*
 * Maps one Steuermeldung record onto named fields of the EntityItem base, keyed by Periode,
 * Kennziffer and Mandant. The three key fields are non-nullable properties set together by the
 * three-argument constructor, which Create and Delete reuse, and the same three values drive the
 * key Fetch. Each amount is a nullable decimal with a read-only Value companion hidden from
 * browsing and data binding. Each of the four amounts also has a separately stored field with the
 * Gedruckt suffix, and the Fetch overloads all end in one adapter call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.ComponentModel;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	#region SteuermeldungItem
	[Serializable()]
	public class SteuermeldungItem:EntityItem
	{
		#region Field List
		/// <summary>
		/// These field names are shared by the getters, the setters and the key clauses in Fetch.
		/// </summary>
		public const string PeriodeFieldID = "Periode";
		public const string KennzifferFieldID = "Kennziffer";
		public const string MandantFieldID = "Mandant";
		public const string BetragFieldID = "Betrag";
		public const string BetragGedrucktFieldID = "BetragGedruckt";
		public const string SchmaelerungFieldID = "Schmaelerung";
		public const string SchmaelerungGedrucktFieldID = "SchmaelerungGedruckt";
		public const string SteuerFieldID = "Steuer";
		public const string SteuerGedrucktFieldID = "SteuerGedruckt";
		public const string SteuerSchmaelerungFieldID = "SteuerSchmaelerung";
		public const string SteuerSchmaelerungGedrucktFieldID = "SteuerSchmaelerungGedruckt";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region SteuermeldungItem()
		public SteuermeldungItem() : 
				base()
		{
		}
		#endregion
		#region SteuermeldungItem(int periode, string kennziffer, short mandant)
		/// <summary>
		/// Sets the three key fields in the same order in which Fetch adds its clauses.
		/// </summary>
		public SteuermeldungItem(int periode, string kennziffer, short mandant) : 
				base()
		{
			Periode = periode;
			Kennziffer = kennziffer;
			Mandant = mandant;
		}
		#endregion
		#region SteuermeldungItem(SteuermeldungItem source)
		/// <summary>
		/// Copy constructor, which leaves the copying to the base Clone method.
		/// </summary>
		public SteuermeldungItem(SteuermeldungItem source) : 
				base()
		{
			Clone(source);
		}
		#endregion
		#region Field Properties
		
		public int Periode
		{
			get
			{
				return GetInt32(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		public string Kennziffer
		{
			get
			{
				return GetString(KennzifferFieldID);
			}
			set
			{
				this[KennzifferFieldID] = value;
			}
		}
		/// <summary>
		/// Unlike in the journal item, Mandant is a key field here and has no nullable form.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Betrag and each later amount are stored apart from their Gedruckt counterparts, so
		/// setting one never touches the other.
		/// </summary>
		public decimal? Betrag
		{
			get
			{
				return GetNullableDecimal(BetragFieldID);
			}
			set
			{
				this[BetragFieldID] = value;
			}
		}
		/// <summary>
		/// Read-only and hidden from binding; reads the same field through GetDecimal instead of
		/// GetNullableDecimal.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal BetragValue
		{
			get
			{
				return GetDecimal(BetragFieldID);
			}
		}
		public decimal? BetragGedruckt
		{
			get
			{
				return GetNullableDecimal(BetragGedrucktFieldID);
			}
			set
			{
				this[BetragGedrucktFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal BetragGedrucktValue
		{
			get
			{
				return GetDecimal(BetragGedrucktFieldID);
			}
		}
		public decimal? Schmaelerung
		{
			get
			{
				return GetNullableDecimal(SchmaelerungFieldID);
			}
			set
			{
				this[SchmaelerungFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SchmaelerungValue
		{
			get
			{
				return GetDecimal(SchmaelerungFieldID);
			}
		}
		public decimal? SchmaelerungGedruckt
		{
			get
			{
				return GetNullableDecimal(SchmaelerungGedrucktFieldID);
			}
			set
			{
				this[SchmaelerungGedrucktFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SchmaelerungGedrucktValue
		{
			get
			{
				return GetDecimal(SchmaelerungGedrucktFieldID);
			}
		}
		public decimal? Steuer
		{
			get
			{
				return GetNullableDecimal(SteuerFieldID);
			}
			set
			{
				this[SteuerFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerValue
		{
			get
			{
				return GetDecimal(SteuerFieldID);
			}
		}
		public decimal? SteuerGedruckt
		{
			get
			{
				return GetNullableDecimal(SteuerGedrucktFieldID);
			}
			set
			{
				this[SteuerGedrucktFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerGedrucktValue
		{
			get
			{
				return GetDecimal(SteuerGedrucktFieldID);
			}
		}
		public decimal? SteuerSchmaelerung
		{
			get
			{
				return GetNullableDecimal(SteuerSchmaelerungFieldID);
			}
			set
			{
				this[SteuerSchmaelerungFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerSchmaelerungValue
		{
			get
			{
				return GetDecimal(SteuerSchmaelerungFieldID);
			}
		}
		public decimal? SteuerSchmaelerungGedruckt
		{
			get
			{
				return GetNullableDecimal(SteuerSchmaelerungGedrucktFieldID);
			}
			set
			{
				this[SteuerSchmaelerungGedrucktFieldID] = value;
			}
		}
		[Browsable(false)]
		[HiddenForDataBinding()]
		public decimal SteuerSchmaelerungGedrucktValue
		{
			get
			{
				return GetDecimal(SteuerSchmaelerungGedrucktFieldID);
			}
		}
		/// <summary>
		/// Row timestamp as raw bytes, hidden from browsing and binding.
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
				return typeof(SteuermeldungItem);
			}
		}
		#endregion
		#region Create, FetchByID, DeleteByID
		/// <summary>
		/// Creates an unsaved item with all three key fields set and the adapter attached.
		/// </summary>
		public static SteuermeldungItem Create(IEntityAdapter adapter, int periode, string kennziffer, short mandant) 
		{
			return new SteuermeldungItem(periode, kennziffer, mandant) { Adapter = adapter };
		}
		public static SteuermeldungItem Fetch(IEntityAdapter adapter, int periode, string kennziffer, short mandant) 
		{
			return Fetch(adapter, periode, kennziffer, mandant, false);		
		}
		/// <summary>
		/// Adds clauses for Periode, Kennziffer and Mandant in that order. For example, periode 5,
		/// kennziffer "K" and mandant 1 give the three clauses Periode = 5, Kennziffer = K and
		/// Mandant = 1, plus the snapshot flag.
		/// </summary>
		public static SteuermeldungItem Fetch(IEntityAdapter adapter, int periode, string kennziffer, short mandant, bool uncommittedSnapshot) 
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(PeriodeFieldID, periode);
			parameters.AddClauseParameter(KennzifferFieldID, kennziffer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);		
		}
		/// <summary>
		/// All key and snapshot overloads end here with one generic adapter call.
		/// </summary>
		public static SteuermeldungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<SteuermeldungItem>(parameters);		
		}
		/// <summary>
		/// Deletes by key without fetching first: a blank item holding only the three key fields
		/// goes to TryDelete, and its IsSucceeded flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int periode, string kennziffer, short mandant) 
		{
			SteuermeldungItem item = new SteuermeldungItem(periode, kennziffer, mandant);
			return adapter.TryDelete(item).IsSucceeded;		
		}
		#endregion
		#region UpdateConstrainedData
		/// <summary>
		/// Empty override, so a passed child entity is left as it is.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
	#endregion
}
