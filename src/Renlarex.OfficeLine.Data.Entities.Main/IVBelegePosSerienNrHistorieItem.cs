/*
 * Represents one row of the IVBelegePosSerienNrHistorie entity as an EntityItem. Its values are
 * kept by the base class under the string constants declared next to each property. The four key
 * values ZaehllisteID, Position, Mandant and Seriennummer are what the key constructor sets and
 * what Create, Fetch and Delete take. The Fetch overloads funnel into one that passes a
 * QueryParameterList to the adapter. Create returns a keyed item bound to an adapter. Delete
 * builds an unbound, key-only item and reports only whether TryDelete succeeded.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntityItem object for the entity "IVBelegePosSerienNrHistorie".
    /// </summary>
    [Serializable()]
    public class IVBelegePosSerienNrHistorieItem : EntityItem {
        
        #region Constructors
        
        /// <summary>
        /// Leaves every field unassigned, the four key parts included, until the properties are
        /// set.
        /// </summary>
        public IVBelegePosSerienNrHistorieItem() {
        }
        
        /// <summary>
        /// Assigns only the four key fields, so BestandsID, IVBestandsID, the quantities and
        /// Timestamp stay unassigned. Create and Delete both build their items through this
        /// constructor.
        /// </summary>
        public IVBelegePosSerienNrHistorieItem(int zaehllisteID, int position, short mandant, string seriennummer) {
            this.ZaehllisteID = zaehllisteID;
            this.Position = position;
           	this.Mandant = mandant;
           	this.Seriennummer = seriennummer;
        }
        
        /// <summary>
        /// Copy constructor to be used for entity duplication.
        /// </summary>
        public IVBelegePosSerienNrHistorieItem(IVBelegePosSerienNrHistorieItem source) {
            // Nothing is reset after Clone, so the copy keeps all four key values of its source
            // and addresses the same row.
            this.Clone(source);
        }
        
        #endregion Constructors
        
        #region Exposed entity properties

        /// <summary>
        /// Each property reads and writes the base field store under its FieldID string. Fetch
        /// reuses these same constants as clause names, so renaming a constant changes both the
        /// stored field name and the query.
        /// </summary>
        public const string ZaehllisteIDFieldID = "ZaehllisteID";
        public int ZaehllisteID {
            get { return GetInt32(ZaehllisteIDFieldID); }
            set { this[ZaehllisteIDFieldID] = value; }
        }
        
        public const string PositionFieldID = "Position";
        public int Position {
            get { return GetInt32(PositionFieldID); }
            set { this[PositionFieldID] = value; }
        }
                
        public const string MandantFieldID = "Mandant";
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        
        /// <summary>
        /// This is the only non-numeric key part. It is passed exactly as given into the clause in
        /// Fetch and into the key constructor in Delete.
        /// </summary>
        public const string SeriennummerFieldID = "Seriennummer";
        public string Seriennummer {
            get { return GetString(SeriennummerFieldID); }
            set { this[SeriennummerFieldID] = value; }
        }
        
        /// <summary>
        /// BestandsID and IVBestandsID are ordinary fields in this entity, not part of the key that
        /// Create, Fetch and Delete use.
        /// </summary>
        public const string BestandsIDFieldID = "BestandsID";
        public int BestandsID {
            get { return GetInt32(BestandsIDFieldID); }
            set { this[BestandsIDFieldID] = value; }
        }
        
        public const string IVBestandsIDFieldID = "IVBestandsID";
        public int IVBestandsID {
            get { return GetInt32(IVBestandsIDFieldID); }
            set { this[IVBestandsIDFieldID] = value; }
        }
        
        public const string GezaehltFieldID = "Gezaehlt";
        public decimal? Gezaehlt {
            get { return GetNullableDecimal(GezaehltFieldID); }
            set { this[GezaehltFieldID] = value; }
        }
        
        /// <summary>
        /// This is a read-only companion to Gezaehlt. It reads the same field through GetDecimal
        /// instead of GetNullableDecimal, and its two attributes keep it out of binding and
        /// property browsers, so Gezaehlt stays the writable, bindable one.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GezaehltValue {
            get { return GetDecimal(GezaehltFieldID); }
        }

        public const string LagerbestandFieldID = "Lagerbestand";
        public decimal? Lagerbestand {
            get { return GetNullableDecimal(LagerbestandFieldID); }
            set { this[LagerbestandFieldID] = value; }
        }
        
        /// <summary>
        /// This is the same pattern for Lagerbestand: one field, a nullable read/write property,
        /// and a hidden non-nullable reader with no setter.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal LagerbestandValue {
            get { return GetDecimal(LagerbestandFieldID); }
        }

        public const string TimestampFieldID = "Timestamp";
        /// <summary>
        /// This holds the row's Timestamp bytes. It is hidden from binding and browsing like the
        /// Value companions, but unlike them it has a setter.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Reports this class as the entity type, and the matching set class reports the same type.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosSerienNrHistorieItem); }
        }
        
        #endregion Exposed entity properties
        
        #region Entity Facade
        
        /// <summary>
        /// The object initializer assigns Adapter after the key constructor has run, so the item
        /// comes back keyed and bound. Nothing is read from or written to storage here.
        /// </summary>
        public static IVBelegePosSerienNrHistorieItem Create(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string seriennummer) {
            return new IVBelegePosSerienNrHistorieItem(zaehllisteID, position, mandant, seriennummer) {
                Adapter = adapter
            };
        }
        
        /// <summary>
        /// This is shorthand for the full-key fetch with uncommittedSnapshot false.
        /// </summary>
        public static IVBelegePosSerienNrHistorieItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string seriennummer) {
            return Fetch(adapter, zaehllisteID, position, mandant, seriennummer, false);
        }
        
        /// <summary>
        /// The flag is copied onto the parameter list before the clauses are added. Then one clause
        /// per key field is added, four in all; for example, ZaehllisteID 7, Position 2 and Mandant
        /// 1 with a serial number give four clauses.
        /// </summary>
        public static IVBelegePosSerienNrHistorieItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string seriennummer, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	parameters.AddClauseParameter(IVBelegePosSerienNrHistorieItem.ZaehllisteIDFieldID, zaehllisteID);
        	parameters.AddClauseParameter(IVBelegePosSerienNrHistorieItem.PositionFieldID, position);
        	parameters.AddClauseParameter(IVBelegePosSerienNrHistorieItem.MandantFieldID, mandant);
        	parameters.AddClauseParameter(IVBelegePosSerienNrHistorieItem.SeriennummerFieldID, seriennummer);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the single point where an item fetch reaches the adapter. Callers can also pass
        /// their own parameter list here.
        /// </summary>
        public static IVBelegePosSerienNrHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<IVBelegePosSerienNrHistorieItem>(parameters);
        }
        
        /// <summary>
        /// Builds a fresh item holding only the four key values, with no Adapter assigned, and
        /// hands it to TryDelete. Only IsSucceeded is returned, so anything else in the result is
        /// dropped.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int zaehllisteID, int position, short mandant, string seriennummer) {
            IVBelegePosSerienNrHistorieItem item = new IVBelegePosSerienNrHistorieItem(zaehllisteID, position, mandant, seriennummer);
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        /// <summary>
        /// Empty override: this entity does nothing when the base class calls it with a child
        /// entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        
        #endregion Entity Facade
    }
}
