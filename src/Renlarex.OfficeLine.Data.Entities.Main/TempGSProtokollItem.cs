/*
 * Maps one row of the TEMP_GS_Protokoll table to typed properties that read and write named fields
 * through the EntityItem indexer and typed getters. Unlike the other items in this group, it has
 * no key-based Fetch or Delete. Items are made with Create or loaded as a group through
 * TempGSProtokollSet, which filters on Mandant. Most fields, including ID, are nullable and come
 * with a hidden Value property that reads the same field through the non-nullable getter.
 */
using System;
using System.Data;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.Core.ComponentModel;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Contains the data of a single entry of the 'TEMP_GS_Protokoll' table.
	/// </summary>
	[Serializable()]
	public class TempGSProtokollItem : EntityItem
	{
		#region " Properties "
		/// <summary>
		/// Used as indexer keys by the properties; MandantFieldID also names the clause parameter
		/// in TempGSProtokollSet.Fetch.
		/// </summary>
		public const string IDFieldID = "ID";
		public const string ConnIDFieldID = "ConnID";
		public const string MandantFieldID = "Mandant";
		public const string SollKtoFieldID = "SollKto";
		public const string HabenKtoFieldID = "HabenKto";
		public const string GrundFieldID = "Grund";
		public const string BuchungstextFieldID = "Buchungstext";
		public const string OPAusgleichFieldID = "OPAusgleich";
		public const string WkzFieldID = "Wkz";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BetragFieldID = "Betrag";
		public const string KlaerungFieldID = "Klaerung";
		public const string AEName1FieldID = "AEName1";
		public const string AEName2FieldID = "AEName2";
		public const string VwzFieldID = "Vwz";
		public const string TimestampFieldID = "Timestamp";
		public TempGSProtokollItem()
		{
		}
		/// <summary>
		/// Copy constructor; the copying is left to the base Clone.
		/// </summary>
		public TempGSProtokollItem(TempGSProtokollItem source)
		{
			base.Clone(source);
		}
		/// <summary>
		/// ID is nullable here, so an item from Create has no ID until one is assigned.
		/// </summary>
		public int? ID
		{
			get
			{
				return this.GetNullableInt32(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}
		/// <summary>
		/// Plain int view of the same field through GetInt32, hidden from binding and browsing.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int IDValue
		{
			get
			{
				return GetInt32(IDFieldID);
			}
		}
		/// <summary>
		/// ConnID has no nullable form and no Value companion.
		/// </summary>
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
		/// Mandant is the field TempGSProtokollSet filters on.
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
		public string SollKto
		{
			get
			{
				return this.GetNullableString(SollKtoFieldID);
			}
			set
			{
				this[SollKtoFieldID] = value;
			}
		}
		/// <summary>
		/// Same pattern as every other text field here: the nullable property is for binding, and
		/// this hidden one reads the field through GetString.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SollKtoValue
		{
			get
			{
				return this.GetString(SollKtoFieldID);
			}
		}
		public string HabenKto
		{
			get
			{
				return this.GetNullableString(HabenKtoFieldID);
			}
			set
			{
				this[HabenKtoFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string HabenKtoValue
		{
			get
			{
				return this.GetString(HabenKtoFieldID);
			}
		}
		public string Grund
		{
			get
			{
				return this.GetNullableString(GrundFieldID);
			}
			set
			{
				this[GrundFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string GrundValue
		{
			get
			{
				return this.GetString(GrundFieldID);
			}
		}
		public string Buchungstext
		{
			get
			{
				return this.GetNullableString(BuchungstextFieldID);
			}
			set
			{
				this[BuchungstextFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BuchungstextValue
		{
			get
			{
				return this.GetString(BuchungstextFieldID);
			}
		}
		public string OPAusgleich
		{
			get
			{
				return this.GetNullableString(OPAusgleichFieldID);
			}
			set
			{
				this[OPAusgleichFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string OPAusgleichValue
		{
			get
			{
				return this.GetString(OPAusgleichFieldID);
			}
		}
		public string Wkz
		{
			get
			{
				return this.GetNullableString(WkzFieldID);
			}
			set
			{
				this[WkzFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WkzValue
		{
			get
			{
				return this.GetString(WkzFieldID);
			}
		}
		public string Belegnummer
		{
			get
			{
				return this.GetNullableString(BelegnummerFieldID);
			}
			set
			{
				this[BelegnummerFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get
			{
				return this.GetString(BelegnummerFieldID);
			}
		}
		/// <summary>
		/// Betrag is a nullable decimal; BetragValue reads it through GetDecimal.
		/// </summary>
		public decimal? Betrag
		{
			get
			{
				return this.GetNullableDecimal(BetragFieldID);
			}
			set
			{
				this[BetragFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal BetragValue
		{
			get
			{
				return GetDecimal(BetragFieldID);
			}
		}
		/// <summary>
		/// Klaerung is kept as a nullable short with no conversion to bool, unlike the flag
		/// properties in the other items.
		/// </summary>
		public short? Klaerung
		{
			get
			{
				return this.GetNullableInt16(KlaerungFieldID);
			}
			set
			{
				this[KlaerungFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KlaerungValue
		{
			get
			{
				return GetInt16(KlaerungFieldID);
			}
		}
		public string AEName1
		{
			get
			{
				return this.GetNullableString(AEName1FieldID);
			}
			set
			{
				this[AEName1FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AEName1Value
		{
			get
			{
				return this.GetString(AEName1FieldID);
			}
		}
		public string AEName2
		{
			get
			{
				return this.GetNullableString(AEName2FieldID);
			}
			set
			{
				this[AEName2FieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AEName2Value
		{
			get
			{
				return this.GetString(AEName2FieldID);
			}
		}
		public string Vwz
		{
			get
			{
				return this.GetNullableString(VwzFieldID);
			}
			set
			{
				this[VwzFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VwzValue
		{
			get
			{
				return this.GetString(VwzFieldID);
			}
		}
		/// <summary>
		/// Row-version bytes, hidden from binding and browsing but settable.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion
		#region " Entity Properties "
		/// <summary>
		/// Returns this item class's own type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(TempGSProtokollItem);
			}
		}
		#endregion
		#region " Creation "
		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <returns>A new TempGSProtokollItem object.</returns>
		public static TempGSProtokollItem Create(IEntityAdapter adapter)
		{
			// Creates an item with no field set, not even ID, and attaches the adapter; nothing is
			// loaded or stored.
			TempGSProtokollItem tempGSProtokollItem = new TempGSProtokollItem();
			tempGSProtokollItem.Adapter = adapter;
			return tempGSProtokollItem;
		}
		#endregion
		#region " Instance Methods "

		/// <summary>
		/// Overridden with an empty body, so no work happens here for a child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
