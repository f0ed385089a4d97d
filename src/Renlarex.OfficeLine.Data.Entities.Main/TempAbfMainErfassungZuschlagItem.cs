/*
 * Maps one row keyed by ConnID, Typ, VorPosID, ZuschlagID and Steuerperiode onto an EntityItem
 * whose values sit in the base field store. Most non-key columns come as a bindable nullable
 * property plus a hidden ...Value property over the same field. GGErfuelltProjekt, ReverseCharge
 * and IstSkontierfaehig are flags stored as short values, with bool in and out at the property
 * level. Create, the keyed Fetch overloads and Delete take the five key values in constructor
 * order and hand storage work to the IEntityAdapter.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Temporäre Tabelle für Abfragen
	/// </summary>
	[Serializable()]
	public class TempAbfMainErfassungZuschlagItem : EntityItem
	{
		#region FieldID constants
		/// <summary>
		/// Field keys shared by the properties and by the clause parameters of the keyed Fetch.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string TypFieldID = "Typ";
		public const string VorPosIDFieldID = "VorPosID";
		public const string ZuschlagIDFieldID = "ZuschlagID";
		public const string SteuerperiodeFieldID = "Steuerperiode";
		public const string ZuschlagFieldID = "Zuschlag";
		public const string ZuschlagInternFieldID = "ZuschlagIntern";
		public const string AbWertFieldID = "AbWert";
		public const string SortierungFieldID = "Sortierung";
		public const string ErloescodeFieldID = "Erloescode";
		public const string SachkontoFieldID = "Sachkonto";
		public const string SteuerklasseFieldID = "Steuerklasse";
		public const string SteuercodeFieldID = "Steuercode";
		public const string SteuercodeAltFieldID = "SteuercodeAlt";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string GGBerechnetFieldID = "GGBerechnet";
		public const string GGErfuelltProjektFieldID = "GGErfuelltProjekt";
		public const string SCKennzeichenFieldID = "SCKennzeichen";
		public const string ReverseChargeFieldID = "ReverseCharge";
		public const string BesteuerungsartFieldID = "Besteuerungsart";
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public TempAbfMainErfassungZuschlagItem()
		{
		}

		/// <summary>
		/// Assigns the five key fields only; Create and Delete build their items through this
		/// constructor, so the key order here must match the keyed Fetch overloads and the set's
		/// FindItem.
		/// </summary>
		public TempAbfMainErfassungZuschlagItem(int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode)
		{
			this.ConnID = connID;
			this.Typ = typ;
			this.VorPosID = vorPosID;
			this.ZuschlagID = zuschlagID;
			this.Steuerperiode = steuerperiode;
		}

		/// <summary>
		/// Builds a new item from source through the base Clone method.
		/// </summary>
		public TempAbfMainErfassungZuschlagItem(TempAbfMainErfassungZuschlagItem source)
		{
			this.Clone(source);
		}
		#endregion

		#region Public properties

		public int ConnID
		{
			get => GetInt32(ConnIDFieldID);
			set => this[ConnIDFieldID] = value;
		}

		public short Typ
		{
			get => GetInt16(TypFieldID);
			set => this[TypFieldID] = value;
		}

		public int VorPosID
		{
			get => GetInt32(VorPosIDFieldID);
			set => this[VorPosIDFieldID] = value;
		}

		public int ZuschlagID
		{
			get => GetInt32(ZuschlagIDFieldID);
			set => this[ZuschlagIDFieldID] = value;
		}

		public int Steuerperiode
		{
			get => GetInt32(SteuerperiodeFieldID);
			set => this[SteuerperiodeFieldID] = value;
		}

		/// <summary>
		/// Nullable decimal view of Zuschlag; ZuschlagValue reads the same field through GetDecimal
		/// as a plain decimal.
		/// </summary>
		public decimal? Zuschlag
		{
			get => GetNullableDecimal(ZuschlagFieldID);
			set => this[ZuschlagFieldID] = value;
		}

		/// <summary>
		/// Hidden, read-only second view of the Zuschlag field; writes go through Zuschlag.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZuschlagValue => GetDecimal(ZuschlagFieldID);

		/// <summary>
		/// ZuschlagIntern, AbWert, Steuerbetrag and GGBerechnet follow the same nullable decimal
		/// plus ...Value pattern.
		/// </summary>
		public decimal? ZuschlagIntern
		{
			get => GetNullableDecimal(ZuschlagInternFieldID);
			set => this[ZuschlagInternFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal ZuschlagInternValue => GetDecimal(ZuschlagInternFieldID);

		public decimal? AbWert
		{
			get => GetNullableDecimal(AbWertFieldID);
			set => this[AbWertFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal AbWertValue => GetDecimal(AbWertFieldID);

		/// <summary>
		/// Nullable short view of Sortierung; Erloescode, Steuerklasse, Steuercode, SteuercodeAlt,
		/// SCKennzeichen and Besteuerungsart follow the same short pattern.
		/// </summary>
		public short? Sortierung
		{
			get => GetNullableInt16(SortierungFieldID);
			set => this[SortierungFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SortierungValue => GetInt16(SortierungFieldID);

		public short? Erloescode
		{
			get => GetNullableInt16(ErloescodeFieldID);
			set => this[ErloescodeFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short ErloescodeValue => GetInt16(ErloescodeFieldID);

		/// <summary>
		/// Sachkonto reads through GetNullableString, and SachkontoValue reads the same field
		/// through GetString.
		/// </summary>
		public string Sachkonto
		{
			get => GetNullableString(SachkontoFieldID);
			set => this[SachkontoFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string SachkontoValue => GetString(SachkontoFieldID);

		public short? Steuerklasse
		{
			get => GetNullableInt16(SteuerklasseFieldID);
			set => this[SteuerklasseFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuerklasseValue => GetInt16(SteuerklasseFieldID);

		public short? Steuercode
		{
			get => GetNullableInt16(SteuercodeFieldID);
			set => this[SteuercodeFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue => GetInt16(SteuercodeFieldID);

		public short? SteuercodeAlt
		{
			get => GetNullableInt16(SteuercodeAltFieldID);
			set => this[SteuercodeAltFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeAltValue => GetInt16(SteuercodeAltFieldID);

		public decimal? Steuerbetrag
		{
			get => GetNullableDecimal(SteuerbetragFieldID);
			set => this[SteuerbetragFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SteuerbetragValue => GetDecimal(SteuerbetragFieldID);

		public decimal? GGBerechnet
		{
			get => GetNullableDecimal(GGBerechnetFieldID);
			set => this[GGBerechnetFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal GGBerechnetValue => GetDecimal(GGBerechnetFieldID);

		/// <summary>
		/// The flag is stored as a short rather than a bool, and the getter reads it back through
		/// GetInt16.
		/// </summary>
		public bool GGErfuelltProjekt
		{
			// Convert.ToBoolean maps 0 to false and any other value to true, so the stored -1
			// reads as true, and so would a stored 1 written elsewhere.
			get => Convert.ToBoolean(GetInt16(GGErfuelltProjektFieldID));
			set
			{
				// True is written as -1 and false as 0; the explicit (short) cast keeps the stored
				// type in line with the GetInt16 read, e.g. setting true stores -1, which then
				// reads back as true.
				if (value)
				{
					this[GGErfuelltProjektFieldID] = (short) -1;
				}
				else
				{
					this[GGErfuelltProjektFieldID] = (short) 0;
				}
			}
		}

		public short? SCKennzeichen
		{
			get => GetNullableInt16(SCKennzeichenFieldID);
			set => this[SCKennzeichenFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SCKennzeichenValue => GetInt16(SCKennzeichenFieldID);

		/// <summary>
		/// Same short-backed flag encoding as GGErfuelltProjekt: -1 for true, 0 for false, and any
		/// nonzero value reads as true.
		/// </summary>
		public bool ReverseCharge
		{
			get => Convert.ToBoolean(GetInt16(ReverseChargeFieldID));
			set
			{
				if (value)
				{
					this[ReverseChargeFieldID] = (short) -1;
				}
				else
				{
					this[ReverseChargeFieldID] = (short) 0;
				}
			}
		}

		public short? Besteuerungsart
		{
			get => GetNullableInt16(BesteuerungsartFieldID);
			set => this[BesteuerungsartFieldID] = value;
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short BesteuerungsartValue => GetInt16(BesteuerungsartFieldID);

		/// <summary>
		/// Same short-backed flag encoding as GGErfuelltProjekt, over the IstSkontierfaehig field.
		/// </summary>
		public bool IstSkontierfaehig
		{
			get => Convert.ToBoolean(GetInt16(IstSkontierfaehigFieldID));
			set
			{
				if (value)
				{
					this[IstSkontierfaehigFieldID] = (short) -1;
				}
				else
				{
					this[IstSkontierfaehigFieldID] = (short) 0;
				}
			}
		}

		/// <summary>
		/// The attributes keep this raw byte array out of data binding and property browsers.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get => GetBytes(TimestampFieldID);
			set => this[TimestampFieldID] = value;
		}
		#endregion

		#region Public methods

		public override Type EntityType => typeof(TempAbfMainErfassungZuschlagItem);
		#endregion

		#region Protected methods

		/// <summary>
		/// Empty override, so a child entity causes no constrained-data update on this item.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion

		#region Static methods

		/// <summary>
		/// Returns an item not loaded from storage, holding only the five key values, with Adapter
		/// set for later persistence calls.
		/// </summary>
		public static TempAbfMainErfassungZuschlagItem Create(IEntityAdapter adapter,
			int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode)
		{
			var newItem = new TempAbfMainErfassungZuschlagItem(connID, typ, vorPosID, zuschlagID, steuerperiode);
			newItem.Adapter = adapter;
			return newItem;
		}

		/// <summary>
		/// Shorthand for the keyed Fetch with uncommittedSnapshot false.
		/// </summary>
		public static TempAbfMainErfassungZuschlagItem Fetch(IEntityAdapter adapter,
			int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode)
		{
			return TempAbfMainErfassungZuschlagItem.Fetch(adapter,
				connID, typ, vorPosID, zuschlagID, steuerperiode, false);
		}

		/// <summary>
		/// Adds all five key values as clause parameters in constructor order; e.g. (3, 1, 10, 5,
		/// 202) yields ConnID 3, Typ 1, VorPosID 10, ZuschlagID 5 and Steuerperiode 202.
		/// </summary>
		public static TempAbfMainErfassungZuschlagItem Fetch(IEntityAdapter adapter,
			int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(TypFieldID, typ);
			parameters.AddClauseParameter(VorPosIDFieldID, vorPosID);
			parameters.AddClauseParameter(ZuschlagIDFieldID, zuschlagID);
			parameters.AddClauseParameter(SteuerperiodeFieldID, steuerperiode);
			return TempAbfMainErfassungZuschlagItem.Fetch(adapter, parameters);
		}

		/// <summary>
		/// The final step of every keyed Fetch; the adapter alone runs the query and decides the
		/// result when no row matches.
		/// </summary>
		public static TempAbfMainErfassungZuschlagItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempAbfMainErfassungZuschlagItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row; only IsSucceeded of the TryDelete result is
		/// returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short typ, int vorPosID, int zuschlagID, int steuerperiode)
		{
			var item = new TempAbfMainErfassungZuschlagItem(connID, typ, vorPosID, zuschlagID, steuerperiode);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion
	}
}
