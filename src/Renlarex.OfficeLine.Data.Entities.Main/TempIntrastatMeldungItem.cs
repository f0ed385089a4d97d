/*
 * Maps one row of the TEMP_IntrastatMeldung table to typed properties over the named fields of the
 * EntityItem base. The row key is the integer ID. The key-based Fetch overload turns ID into a
 * clause parameter, and Delete sends the adapter a bare item with only ID set.
 * TempIntrastatMeldungSet loads rows by Mandant, which this item exposes as a nullable short. The
 * flags IstLandAlpha and GG are stored as shorts and converted to and from bool, and most other
 * fields are nullable with a hidden Value companion.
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
	/// Contains the data of a single entry of the 'TEMP_IntrastatMeldung' table.
	/// </summary>
	[Serializable()]
	public class TempIntrastatMeldungItem : EntityItem
	{
		#region " Properties "
		/// <summary>
		/// Indexer keys for the properties; IDFieldID also names the clause parameter in Fetch and
		/// the lookup field in TempIntrastatMeldungSet.FindItem, and MandantFieldID names the set's
		/// filter.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		public const string IDFieldID = "ID";
		public const string StapelFieldID = "Stapel";
		public const string ConnIDFieldID = "ConnID";
		public const string PositionFieldID = "Position";
		public const string PeriodeFieldID = "Periode";
		public const string ModeFieldID = "Mode";
		public const string ArtikelFieldID = "Artikel";
		public const string IstLandAlphaFieldID = "IstLandAlpha";
		public const string LandFieldID = "Land";
		public const string UrsprLandFieldID = "UrsprLand";
		public const string RegionFieldID = "Region";
		public const string GeschaeftsartFieldID = "Geschaeftsart";
		public const string VerkehrszweigFieldID = "Verkehrszweig";
		public const string WarennummerFieldID = "Warennummer";
		public const string StatVerfahrenFieldID = "StatVerfahren";
		public const string EigenmasseFieldID = "Eigenmasse";
		public const string MasseinheitFieldID = "Masseinheit";
		public const string RechnungsbetragFieldID = "Rechnungsbetrag";
		public const string StatWertFieldID = "StatWert";
		public const string GGFieldID = "GG";
		public const string TimestampFieldID = "Timestamp";
		public TempIntrastatMeldungItem()
		{
		}
		/// <summary>
		/// Copy constructor; the copying is left to the base Clone.
		/// </summary>
		public TempIntrastatMeldungItem(TempIntrastatMeldungItem source)
		{
			base.Clone(source);
		}
		/// <summary>
		/// Nullable on the item, while TempIntrastatMeldungSet.Fetch takes a plain short for this
		/// field.
		/// </summary>
		public short? Mandant
		{
			get
			{
				return this.GetNullableInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		/// <summary>
		/// Plain short view of Mandant through GetInt16, hidden from binding and browsing.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MandantValue
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
		}
		/// <summary>
		/// ID is the key field and, unlike most fields here, is a plain int; Fetch and Delete
		/// identify a row by it alone.
		/// </summary>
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
		public string Stapel
		{
			get
			{
				return this.GetNullableString(StapelFieldID);
			}
			set
			{
				this[StapelFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string StapelValue
		{
			get
			{
				return this.GetString(StapelFieldID);
			}
		}
		/// <summary>
		/// ConnID is nullable in this item, with ConnIDValue as its plain int view.
		/// </summary>
		public int? ConnID
		{
			get
			{
				return this.GetNullableInt32(ConnIDFieldID);
			}
			set
			{
				this[ConnIDFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int ConnIDValue
		{
			get
			{
				return GetInt32(ConnIDFieldID);
			}
		}
		/// <summary>
		/// Position and Periode follow the same pattern: a nullable int plus a hidden int Value
		/// property.
		/// </summary>
		public int? Position
		{
			get
			{
				return this.GetNullableInt32(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PositionValue
		{
			get
			{
				return GetInt32(PositionFieldID);
			}
		}
		public int? Periode
		{
			get
			{
				return this.GetNullableInt32(PeriodeFieldID);
			}
			set
			{
				this[PeriodeFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PeriodeValue
		{
			get
			{
				return GetInt32(PeriodeFieldID);
			}
		}
		/// <summary>
		/// Mode is a nullable short with a hidden short view.
		/// </summary>
		public short? Mode
		{
			get
			{
				return this.GetNullableInt16(ModeFieldID);
			}
			set
			{
				this[ModeFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ModeValue
		{
			get
			{
				return GetInt16(ModeFieldID);
			}
		}
		/// <summary>
		/// Text fields from here on all pair a nullable property for binding with a hidden
		/// GetString-based Value property.
		/// </summary>
		public string Artikel
		{
			get
			{
				return this.GetNullableString(ArtikelFieldID);
			}
			set
			{
				this[ArtikelFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ArtikelValue
		{
			get
			{
				return this.GetString(ArtikelFieldID);
			}
		}
		/// <summary>
		/// True if the value is true, false if the value is false or null.
		/// </summary>
		public bool IstLandAlpha
		{
			get
			{
				return Convert.ToBoolean(GetInt16(IstLandAlphaFieldID));
			}
			set
			{
				// True is written as -1 and false as 0. Reading converts through
				// Convert.ToBoolean, so any non-zero stored short reads as true; for example, a
				// stored -1 reads true and a stored 0 reads false.
				if (value)
				{
					this[IstLandAlphaFieldID] = (short)-1;
				}
				else
				{
					this[IstLandAlphaFieldID] = (short)0;
				}
			}
		}
		public string Land
		{
			get
			{
				return this.GetNullableString(LandFieldID);
			}
			set
			{
				this[LandFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string LandValue
		{
			get
			{
				return this.GetString(LandFieldID);
			}
		}
		public string UrsprLand
		{
			get
			{
				return this.GetNullableString(UrsprLandFieldID);
			}
			set
			{
				this[UrsprLandFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string UrsprLandValue
		{
			get
			{
				return this.GetString(UrsprLandFieldID);
			}
		}
		public string Region
		{
			get
			{
				return this.GetNullableString(RegionFieldID);
			}
			set
			{
				this[RegionFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string RegionValue
		{
			get
			{
				return this.GetString(RegionFieldID);
			}
		}
		public string Geschaeftsart
		{
			get
			{
				return this.GetNullableString(GeschaeftsartFieldID);
			}
			set
			{
				this[GeschaeftsartFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string GeschaeftsartValue
		{
			get
			{
				return this.GetString(GeschaeftsartFieldID);
			}
		}
		public string Verkehrszweig
		{
			get
			{
				return this.GetNullableString(VerkehrszweigFieldID);
			}
			set
			{
				this[VerkehrszweigFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VerkehrszweigValue
		{
			get
			{
				return this.GetString(VerkehrszweigFieldID);
			}
		}
		public string Warennummer
		{
			get
			{
				return this.GetNullableString(WarennummerFieldID);
			}
			set
			{
				this[WarennummerFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WarennummerValue
		{
			get
			{
				return this.GetString(WarennummerFieldID);
			}
		}
		public string StatVerfahren
		{
			get
			{
				return this.GetNullableString(StatVerfahrenFieldID);
			}
			set
			{
				this[StatVerfahrenFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public string StatVerfahrenValue
		{
			get
			{
				return this.GetString(StatVerfahrenFieldID);
			}
		}
		/// <summary>
		/// Eigenmasse, Masseinheit, Rechnungsbetrag and StatWert are all nullable decimals, each
		/// with a hidden GetDecimal-based Value property.
		/// </summary>
		public decimal? Eigenmasse
		{
			get
			{
				return this.GetNullableDecimal(EigenmasseFieldID);
			}
			set
			{
				this[EigenmasseFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal EigenmasseValue
		{
			get
			{
				return GetDecimal(EigenmasseFieldID);
			}
		}
		public decimal? Masseinheit
		{
			get
			{
				return this.GetNullableDecimal(MasseinheitFieldID);
			}
			set
			{
				this[MasseinheitFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MasseinheitValue
		{
			get
			{
				return GetDecimal(MasseinheitFieldID);
			}
		}
		public decimal? Rechnungsbetrag
		{
			get
			{
				return this.GetNullableDecimal(RechnungsbetragFieldID);
			}
			set
			{
				this[RechnungsbetragFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal RechnungsbetragValue
		{
			get
			{
				return GetDecimal(RechnungsbetragFieldID);
			}
		}
		public decimal? StatWert
		{
			get
			{
				return this.GetNullableDecimal(StatWertFieldID);
			}
			set
			{
				this[StatWertFieldID] = value;
			}
		}
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal StatWertValue
		{
			get
			{
				return GetDecimal(StatWertFieldID);
			}
		}
		/// <summary>
		/// True if the value is true, false if the value is false or null.
		/// </summary>
		public bool GG
		{
			get
			{
				return Convert.ToBoolean(GetInt16(GGFieldID));
			}
			set
			{
				// Same convention as IstLandAlpha: -1 for true, 0 for false, and any non-zero
				// value reads as true.
				if (value)
				{
					this[GGFieldID] = (short)-1;
				}
				else
				{
					this[GGFieldID] = (short)0;
				}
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
				return typeof(TempIntrastatMeldungItem);
			}
		}
		#endregion
		#region " Creation "
		/// <summary>
		/// Creates a new item.
		/// </summary>
		/// <returns>A new TempIntrastatMeldungItem object.</returns>
		public static TempIntrastatMeldungItem Create(IEntityAdapter adapter)
		{
			// Takes no key, so ID stays unset until the caller assigns it; only the adapter is
			// attached.
			TempIntrastatMeldungItem tempIntrastatMeldungItem = new TempIntrastatMeldungItem();
			tempIntrastatMeldungItem.Adapter = adapter;
			return tempIntrastatMeldungItem;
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
		#region " Static Methods "
		public static TempIntrastatMeldungItem Fetch(IEntityAdapter adapter, int iD)
		{
			// Defaults uncommittedSnapshot to false.
			return TempIntrastatMeldungItem.Fetch(adapter, iD, false);
		}
		public static TempIntrastatMeldungItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID is the only clause parameter.
			parameters.AddClauseParameter(TempIntrastatMeldungItem.IDFieldID, iD);
			return TempIntrastatMeldungItem.Fetch(adapter, parameters);
		}
		public static TempIntrastatMeldungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// All Fetch overloads end here; what comes back for an unknown ID is decided by the
			// adapter.
			return adapter.Fetch<TempIntrastatMeldungItem>(parameters);
		}
		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			TempIntrastatMeldungItem item = new TempIntrastatMeldungItem();
			// ID is the only field set, matching the single clause parameter that Fetch uses; the
			// attempt's result is reduced to IsSucceeded.
			item.ID = iD;
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
	}
}
