/*
 * Maps one storage-location record, keyed by PlatzID and Mandant, onto the field store inherited
 * from EntityItem, where every property reads and writes through the string-keyed indexer and
 * typed getters using the constants declared below. Each nullable column appears twice: as a
 * settable nullable property, and as a read-only "Value" twin that reads the same key through the
 * non-nullable getter. Two flags are stored as Int16 and converted to Boolean at the property
 * boundary. The static Create, Fetch and Delete methods take an IEntityAdapter. The Fetch
 * overloads narrow step by step to a QueryParameterList holding the two key fields as clauses, and
 * Delete sends a key-only instance to the adapter.
 */
using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// LagerplaetzeItem Entity.
    /// </summary>
    [Serializable]
    public class LagerplaetzeItem : EntityItem
    {
        /// <summary>
        /// These strings are the field keys for the indexer and the typed getters, and Fetch also
        /// uses them as clause names, so changing a value changes both the stored key and the query
        /// column. LagerplaetzeSet builds its clauses and FindItem predicates from literals such as
        /// "Mandant" and "Lagerkennung", and those must stay equal to these values.
        /// </summary>
        public const string PlatzIDFieldID = "PlatzID";
        public const string MandantFieldID = "Mandant";
        public const string LagerkennungFieldID = "Lagerkennung";
        public const string Dimension1FieldID = "Dimension1";
        public const string Dimension2FieldID = "Dimension2";
        public const string Dimension3FieldID = "Dimension3";
        public const string DimensionsebeneFieldID = "Dimensionsebene";
        public const string KurzbezeichnungFieldID = "Kurzbezeichnung";
        public const string PlatzbezeichnungFieldID = "Platzbezeichnung";
        public const string IstGesperrtFieldID = "IstGesperrt";
        public const string HoeheFieldID = "Hoehe";
        public const string BreiteFieldID = "Breite";
        public const string LaengeFieldID = "Laenge";
        public const string VolumenFieldID = "Volumen";
        public const string TragkraftFieldID = "Tragkraft";
        public const string StatusFieldID = "Status";
        public const string InventurmethodeFieldID = "Inventurmethode";
        public const string IstGesperrtInventurFieldID = "IstGesperrtInventur";
        public const string LetztesInventurUebernahmedatumFieldID = "LetztesInventurUebernahmedatum";
        public const string LetztesInventurZaehldatumFieldID = "LetztesInventurZaehldatum";
        public const string LetztesInventurjahrFieldID = "LetztesInventurjahr";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzeItem"/> class.
        /// </summary>
        public LagerplaetzeItem() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzeItem"/> class.
        /// </summary>
        public LagerplaetzeItem(Int32 platzID, Int16 mandant)
        {
            // Both key fields are written through the property setters, so they land in the same
            // field store that Fetch's clause parameters and Delete's key instance read from. This
            // constructor sets no other field.
            this.PlatzID = platzID;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LagerplaetzeItem"/> class.
        /// </summary>
        public LagerplaetzeItem(LagerplaetzeItem source)
        {
            this.Clone(source);
            // The copy gets PlatzID 0, the Int32 default, and keeps Mandant and whatever else
            // Clone brought over. The reset has to follow Clone, because a reset placed before it
            // could be overwritten by the copied value.
            this.PlatzID = default(Int32);
        }

        /// <summary>
        /// PlatzID
        /// </summary>
        public Int32 PlatzID
        {
            // Read with the non-nullable GetInt32, so the property never yields null; for an item
            // whose PlatzID was never set, the result is whatever GetInt32 returns for an absent
            // field.
            get { return this.GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        /// <summary>
        /// Mandant
        /// </summary>
        /// <remarks>Foreign key column PlatzannlageMandantLagerplaetze on Lagerplaetze</remarks>
        public Int16 Mandant
        {
            // Mandant is part of the key in every constructor, in Fetch and in Delete here, and it
            // is also the only filter in LagerplaetzeSet.Fetch(adapter, mandant).
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Lagerkennung
        /// </summary>
        public String Lagerkennung
        {
            // The setter accepts null and stores it as given; LagerkennungValue reads the same key
            // with GetString instead of GetNullableString.
            get { return this.GetNullableString(LagerkennungFieldID); }
            set { this[LagerkennungFieldID] = value; }
        }

        /// <summary>
        /// Lagerkennung (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String LagerkennungValue
        {
            // The value wrapper has no setter, so writes always go through Lagerkennung. Marking
            // it hidden from data binding and not browsable means bound grids and property editors
            // show only the nullable property.
            get { return this.GetString(LagerkennungFieldID); }
        }

        /// <summary>
        /// Dimension1
        /// </summary>
        public Int32? Dimension1
        {
            // Assigning null writes null into the field store and this getter then returns null,
            // while Dimension1Value passes the same field to GetInt32, and the base class decides
            // how that getter handles null. Dimension2 and Dimension3 follow the same pattern.
            get { return this.GetNullableInt32(Dimension1FieldID); }
            set { this[Dimension1FieldID] = value; }
        }

        /// <summary>
        /// Dimension1 (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 Dimension1Value
        {
            get { return this.GetInt32(Dimension1FieldID); }
        }

        /// <summary>
        /// Dimension2
        /// </summary>
        public Int32? Dimension2
        {
            get { return this.GetNullableInt32(Dimension2FieldID); }
            set { this[Dimension2FieldID] = value; }
        }

        /// <summary>
        /// Dimension2 (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 Dimension2Value
        {
            get { return this.GetInt32(Dimension2FieldID); }
        }

        /// <summary>
        /// Dimension3
        /// </summary>
        public Int32? Dimension3
        {
            get { return this.GetNullableInt32(Dimension3FieldID); }
            set { this[Dimension3FieldID] = value; }
        }

        /// <summary>
        /// Dimension3 (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 Dimension3Value
        {
            get { return this.GetInt32(Dimension3FieldID); }
        }

        /// <summary>
        /// Dimensionsebene
        /// </summary>
        /// <remarks>1..3</remarks>
        public Int16? Dimensionsebene
        {
            // The setter passes any Int16 value through, and nothing in this class enforces the
            // 1..3 range, so callers must keep it.
            get { return this.GetNullableInt16(DimensionsebeneFieldID); }
            set { this[DimensionsebeneFieldID] = value; }
        }

        /// <summary>
        /// Dimensionsebene (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 DimensionsebeneValue
        {
            get { return this.GetInt16(DimensionsebeneFieldID); }
        }

        /// <summary>
        /// Kurzbezeichnung
        /// </summary>
        public String Kurzbezeichnung
        {
            get { return this.GetNullableString(KurzbezeichnungFieldID); }
            set { this[KurzbezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Kurzbezeichnung (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String KurzbezeichnungValue
        {
            get { return this.GetString(KurzbezeichnungFieldID); }
        }

        /// <summary>
        /// Platzbezeichnung
        /// </summary>
        public String Platzbezeichnung
        {
            get { return this.GetNullableString(PlatzbezeichnungFieldID); }
            set { this[PlatzbezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Platzbezeichnung (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public String PlatzbezeichnungValue
        {
            get { return this.GetString(PlatzbezeichnungFieldID); }
        }

        /// <summary>
        /// IstGesperrt
        /// </summary>
        public Boolean IstGesperrt
        {
            // The flag is stored as Int16, and Convert.ToBoolean treats any non-zero value as
            // true, so a stored -1 or 1 both read as true and only 0 reads as false.
            get { return Convert.ToBoolean(this.GetInt16(IstGesperrtFieldID)); }
            set
            {
                // Writing true stores -1, not 1. The (Int16) casts box the value as Int16, the
                // same type the getter reads back with GetInt16.
                if (value)
                {
                    this[IstGesperrtFieldID] = ((Int16)(-1));
                }
                else
                {
                    this[IstGesperrtFieldID] = ((Int16)0);
                }
            }
        }

        /// <summary>
        /// Hoehe
        /// </summary>
        public Decimal? Hoehe
        {
            // Hoehe, Breite, Laenge, Volumen and Tragkraft are independent fields; Volumen is
            // stored and returned as given and is not computed from the three measures anywhere in
            // this class.
            get { return this.GetNullableDecimal(HoeheFieldID); }
            set { this[HoeheFieldID] = value; }
        }

        /// <summary>
        /// Hoehe (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal HoeheValue
        {
            get { return this.GetDecimal(HoeheFieldID); }
        }

        /// <summary>
        /// Breite
        /// </summary>
        public Decimal? Breite
        {
            get { return this.GetNullableDecimal(BreiteFieldID); }
            set { this[BreiteFieldID] = value; }
        }

        /// <summary>
        /// Breite (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal BreiteValue
        {
            get { return this.GetDecimal(BreiteFieldID); }
        }

        /// <summary>
        /// Laenge
        /// </summary>
        public Decimal? Laenge
        {
            get { return this.GetNullableDecimal(LaengeFieldID); }
            set { this[LaengeFieldID] = value; }
        }

        /// <summary>
        /// Laenge (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal LaengeValue
        {
            get { return this.GetDecimal(LaengeFieldID); }
        }

        /// <summary>
        /// Volumen
        /// </summary>
        public Decimal? Volumen
        {
            get { return this.GetNullableDecimal(VolumenFieldID); }
            set { this[VolumenFieldID] = value; }
        }

        /// <summary>
        /// Volumen (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal VolumenValue
        {
            get { return this.GetDecimal(VolumenFieldID); }
        }

        /// <summary>
        /// Tragkraft
        /// </summary>
        public Decimal? Tragkraft
        {
            get { return this.GetNullableDecimal(TragkraftFieldID); }
            set { this[TragkraftFieldID] = value; }
        }

        /// <summary>
        /// Tragkraft (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Decimal TragkraftValue
        {
            get { return this.GetDecimal(TragkraftFieldID); }
        }

        /// <summary>
        /// Status
        /// </summary>
        /// <remarks>0 = normal; 1 = gesperrt Einlagerung; 2 = gesperrt Auslagerung; 3 = gesperrt Ein- und Auslagerung; 99 = gesperrt aus Inventur</remarks>
        public Int16? Status
        {
            // Status, IstGesperrt and IstGesperrtInventur are separate fields with no code here
            // linking them, so setting one, for example Status to 99, leaves the flags unchanged.
            get { return this.GetNullableInt16(StatusFieldID); }
            set { this[StatusFieldID] = value; }
        }

        /// <summary>
        /// Status (valuewrapper)
        /// </summary>
        /// <remarks>0 = normal; 1 = gesperrt Einlagerung; 2 = gesperrt Auslagerung; 3 = gesperrt Ein- und Auslagerung; 99 = gesperrt aus Inventur</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 StatusValue
        {
            get { return this.GetInt16(StatusFieldID); }
        }

        /// <summary>
        /// Inventurmethode
        /// </summary>
        /// <remarks>1 = alles; 2 = Ausnahme; 3 = ausgeschlossen</remarks>
        public Int16? Inventurmethode
        {
            // Only the stored number is exposed; no mapping to the listed meanings happens here,
            // and values outside them pass through the setter unchecked.
            get { return this.GetNullableInt16(InventurmethodeFieldID); }
            set { this[InventurmethodeFieldID] = value; }
        }

        /// <summary>
        /// Inventurmethode (valuewrapper)
        /// </summary>
        /// <remarks>1 = alles; 2 = Ausnahme; 3 = ausgeschlossen</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 InventurmethodeValue
        {
            get { return this.GetInt16(InventurmethodeFieldID); }
        }

        /// <summary>
        /// IstGesperrtInventur
        /// </summary>
        public Boolean IstGesperrtInventur
        {
            // Uses the same Int16 encoding as IstGesperrt: written as -1 or 0, and read as true
            // for any non-zero value.
            get { return Convert.ToBoolean(this.GetInt16(IstGesperrtInventurFieldID)); }
            set
            {
                if (value)
                {
                    this[IstGesperrtInventurFieldID] = ((Int16)(-1));
                }
                else
                {
                    this[IstGesperrtInventurFieldID] = ((Int16)0);
                }
            }
        }

        /// <summary>
        /// LetztesInventurUebernahmedatum
        /// </summary>
        public DateTime? LetztesInventurUebernahmedatum
        {
            // Both inventory dates and LetztesInventurjahr are nullable fields that nothing here
            // keeps consistent with each other; the year is held as its own Int16 and is not
            // derived from either date.
            get { return this.GetNullableDateTime(LetztesInventurUebernahmedatumFieldID); }
            set { this[LetztesInventurUebernahmedatumFieldID] = value; }
        }

        /// <summary>
        /// LetztesInventurUebernahmedatum (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime LetztesInventurUebernahmedatumValue
        {
            get { return this.GetDateTime(LetztesInventurUebernahmedatumFieldID); }
        }

        /// <summary>
        /// LetztesInventurZaehldatum
        /// </summary>
        public DateTime? LetztesInventurZaehldatum
        {
            get { return this.GetNullableDateTime(LetztesInventurZaehldatumFieldID); }
            set { this[LetztesInventurZaehldatumFieldID] = value; }
        }

        /// <summary>
        /// LetztesInventurZaehldatum (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime LetztesInventurZaehldatumValue
        {
            get { return this.GetDateTime(LetztesInventurZaehldatumFieldID); }
        }

        /// <summary>
        /// LetztesInventurjahr
        /// </summary>
        public Int16? LetztesInventurjahr
        {
            get { return this.GetNullableInt16(LetztesInventurjahrFieldID); }
            set { this[LetztesInventurjahrFieldID] = value; }
        }

        /// <summary>
        /// LetztesInventurjahr (valuewrapper)
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int16 LetztesInventurjahrValue
        {
            get { return this.GetInt16(LetztesInventurjahrFieldID); }
        }

        /// <summary>
        /// Timestamp
        /// </summary>
        /// <remarks>Useful for concurrency checks</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Byte[] Timestamp
        {
            // Timestamp has no Value twin. The getter returns whatever GetBytes yields for the
            // field, and the setter stores the given array under the key; Create and Delete build
            // items without setting it.
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

        public override Type EntityType
        {
            // Returns the concrete item type; LagerplaetzeSet overrides its own EntityType with
            // the same type, so the item and the set report one entity kind.
            get { return typeof(LagerplaetzeItem); }
        }

        public static LagerplaetzeItem Create(IEntityAdapter adapter, Int32 platzID, Int16 mandant)
        {
            // Builds the item in memory with only the two key fields and attaches the adapter
            // through the initializer. No adapter call is made here, so nothing is read or written
            // until other code uses the adapter.
            return new LagerplaetzeItem(platzID, mandant) { Adapter = adapter };
        }

        public static LagerplaetzeItem Fetch(IEntityAdapter adapter, Int32 platzID, Int16 mandant)
        {
            // Passes false for uncommittedSnapshot, so the plain key lookup never requests the
            // uncommitted-snapshot read.
            return LagerplaetzeItem.Fetch(adapter, platzID, mandant, false);
        }

        public static LagerplaetzeItem Fetch(IEntityAdapter adapter, Int32 platzID, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // Both key columns are added as clause parameters under the same names the properties
            // use; for example, platzID 17 and mandant 1 give clause parameters PlatzID with 17
            // and Mandant with 1.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return LagerplaetzeItem.Fetch(adapter, parameters);
        }

        public static LagerplaetzeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All single-item fetches end here, and what comes back when no row matches, or when
            // several do, is decided by the adapter's Fetch.
            return adapter.Fetch<LagerplaetzeItem>(parameters);
        }

        public static Boolean Delete(IEntityAdapter adapter, Int32 platzID, Int16 mandant)
        {
            // This throwaway instance carries only PlatzID and Mandant, with no Timestamp, and
            // serves solely as the key. The result is reduced to its IsSucceeded flag, so callers
            // learn only success or failure.
            var key = new LagerplaetzeItem(platzID, mandant);
            return adapter.TryDelete(key).IsSucceeded;
        }

        // constraint code
        #region Constraint Code

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion
    }
}
