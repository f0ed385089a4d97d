/*
 * Models one row of a temporary tax difference table as an EntityItem, with each property reading
 * and writing a named field through the base getters and indexer. Apart from ConnID and Timestamp,
 * every column is exposed as a nullable property plus a hidden, read-only Value property over the
 * same field. The class has no keyed constructor, Fetch or Delete, so rows are made empty by
 * Create and loaded in bulk through TempSteuerdifferenzSet. The amounts Umsatz, Steuer,
 * SteuerBerechnet and SteuerDifferenz are independent decimal fields, and nothing here computes
 * one from another.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using System.Text;
	using System.ComponentModel;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;

	[Serializable]
	public class TempSteuerdifferenzItem : EntityItem
	{
		/// <summary>
		/// These field names are used by the getters and indexer setters and by any query clauses
		/// built against this entity. ConnID is spelled with a capital D here, unlike ConnId in
		/// TempSMLClassAuspraegungenItem.
		/// </summary>
		public const string	ConnIDFieldID = "ConnID";
		public const string	SteuerartFieldID = "Steuerart";
		public const string	SteuercodeFieldID = "Steuercode";
		public const string	UmsatzFieldID = "Umsatz";
		public const string	SteuerFieldID = "Steuer";
		public const string	SteuerBerechnetFieldID = "SteuerBerechnet";
		public const string	SteuerDifferenzFieldID = "SteuerDifferenz";
		public const string	WKzFieldID = "WKz";
		public const string	PeriodeFieldID = "Periode";
		public const string	BelegdatumFieldID = "Belegdatum";
		public const string	KtoSollFieldID = "KtoSoll";
		public const string	KtoSollTypFieldID = "KtoSollTyp";
		public const string	KtoHabenFieldID = "KtoHaben";
		public const string	KtoHabenTypFieldID = "KtoHabenTyp";
		public const string	BuchungstextFieldID = "Buchungstext";
		public const string	BelegnummerFieldID = "Belegnummer";
		public const string	SteuerattributFieldID = "Steuerattribut";
		public const string	AttributFieldID = "Attribut";
		public const string	TimestampFieldID = "Timestamp";
		
		/// <summary>
		/// No constructor here sets any field, so even ConnID must be assigned after construction.
		/// </summary>
		public TempSteuerdifferenzItem()
		{}
		

		// Copy constructor. 
		public TempSteuerdifferenzItem(TempSteuerdifferenzItem source) 
		{
			// Fills this new instance from source through the base class Clone.
			this.Clone(source);
		}
		
		#region Properties setters/getters + HasProp + GetValue/SetValue methods

		public int ConnID
		{
			// ConnID is the only data column read with a non-nullable getter, and it has no hidden
			// Value companion.
			get { return base.GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		public string Steuerart
		{
			// Steuerart is a string in this entity, whereas TempSteuernachweisItem stores a field
			// of the same name as a short.
			get { return base.GetNullableString(SteuerartFieldID); }
			set { this[SteuerartFieldID] = value; }
		}

		/// <summary>
		/// The hidden Value readers keep bound views and property grids on the nullable property.
		/// They have no setter, so every write goes through the nullable property.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SteuerartValue
		{
			get { return base.GetString(SteuerartFieldID); }
		}

		public short? Steuercode
		{
			// Steuercode, KtoSollTyp, KtoHabenTyp and Steuerattribut are 16-bit fields, so only
			// values in the short range can be assigned through these properties.
			get { return base.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue
		{
			get { return base.GetInt16(SteuercodeFieldID); }
		}

		public decimal? Umsatz
		{
			// Each amount is stored exactly as assigned. In particular, SteuerDifferenz is its own
			// field and is not derived from Steuer and SteuerBerechnet in this class.
			get { return base.GetNullableDecimal(UmsatzFieldID); }
			set { this[UmsatzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal UmsatzValue
		{
			get { return base.GetDecimal(UmsatzFieldID); }
		}

		public decimal? Steuer
		{
			get { return base.GetNullableDecimal(SteuerFieldID); }
			set { this[SteuerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerValue
		{
			get { return base.GetDecimal(SteuerFieldID); }
		}

		public decimal? SteuerBerechnet
		{
			get { return base.GetNullableDecimal(SteuerBerechnetFieldID); }
			set { this[SteuerBerechnetFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerBerechnetValue
		{
			get { return base.GetDecimal(SteuerBerechnetFieldID); }
		}

		public decimal? SteuerDifferenz
		{
			get { return base.GetNullableDecimal(SteuerDifferenzFieldID); }
			set { this[SteuerDifferenzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerDifferenzValue
		{
			get { return base.GetDecimal(SteuerDifferenzFieldID); }
		}

		public string WKz
		{
			// WKz is a nullable string field, and WKzValue reads the same field through the plain
			// getter.
			get { return base.GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WKzValue
		{
			get { return base.GetString(WKzFieldID); }
		}

		public int? Periode
		{
			// Periode and Attribut are nullable 32-bit integers, each paired with a hidden
			// non-nullable reader.
			get { return base.GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PeriodeValue
		{
			get { return base.GetInt32(PeriodeFieldID); }
		}

		public DateTime? Belegdatum
		{
			// Belegdatum is nullable, so a row can exist without a document date; BelegdatumValue
			// reads it through the non-nullable getter.
			get { return base.GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get { return base.GetDateTime(BelegdatumFieldID); }
		}

		public string KtoSoll
		{
			// KtoSoll and KtoHaben hold account values as strings, and each is paired with its own
			// 16-bit type field, KtoSollTyp or KtoHabenTyp.
			get { return base.GetNullableString(KtoSollFieldID); }
			set { this[KtoSollFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoSollValue
		{
			get { return base.GetString(KtoSollFieldID); }
		}

		public short? KtoSollTyp
		{
			get { return base.GetNullableInt16(KtoSollTypFieldID); }
			set { this[KtoSollTypFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KtoSollTypValue
		{
			get { return base.GetInt16(KtoSollTypFieldID); }
		}

		public string KtoHaben
		{
			get { return base.GetNullableString(KtoHabenFieldID); }
			set { this[KtoHabenFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoHabenValue
		{
			get { return base.GetString(KtoHabenFieldID); }
		}

		public short? KtoHabenTyp
		{
			get { return base.GetNullableInt16(KtoHabenTypFieldID); }
			set { this[KtoHabenTypFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KtoHabenTypValue
		{
			get { return base.GetInt16(KtoHabenTypFieldID); }
		}

		public string Buchungstext
		{
			get { return base.GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BuchungstextValue
		{
			get { return base.GetString(BuchungstextFieldID); }
		}

		public string Belegnummer
		{
			// Buchungstext and Belegnummer are free strings with the same nullable and Value
			// pairing as the other columns.
			get { return base.GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get { return base.GetString(BelegnummerFieldID); }
		}

		public short? Steuerattribut
		{
			get { return base.GetNullableInt16(SteuerattributFieldID); }
			set { this[SteuerattributFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerattributValue
		{
			get { return base.GetInt16(SteuerattributFieldID); }
		}

		public int? Attribut
		{
			get { return base.GetNullableInt32(AttributFieldID); }
			set { this[AttributFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AttributValue
		{
			get { return base.GetInt32(AttributFieldID); }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is a raw byte array that is hidden from binding, and nothing in this class
			// assigns it.
			get { return base.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// Gets the type of this EntityItem. Each EntityItem will have a different type assigned
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempSteuerdifferenzItem); }
		}

		public static TempSteuerdifferenzItem Create(IEntityAdapter adapter)
		{
			// Creates a completely empty item and only attaches the adapter, so the caller must
			// fill every field, ConnID included.
			TempSteuerdifferenzItem entityItem = new TempSteuerdifferenzItem();
			entityItem.Adapter = adapter;
			return entityItem;
		}
		
		/// <summary>
		/// Invoked when a value for any property has been changed.
		/// Use this method to update constrained properties (e.g. linked entities).
		/// </summary>
		/// <param name="childEntity">The entity that was updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// do nothing
		}
	}
}
