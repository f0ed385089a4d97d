/*
 * Represents one row of IVBelegePosZugangskennung, keyed by ZaehllisteID, Position, BestandsID,
 * IVBestandsID and Mandant. Values live in the base field store under the FieldID constants.
 * Create, Fetch and Delete take all five key values. Fetch funnels through a QueryParameterList to
 * adapter.Fetch, and Delete sends an unbound, key-only item to TryDelete. Duplicating an item
 * through the copy constructor zeroes IVBestandsID, so a copy does not share the source's full
 * key.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntityItem object for the entity "IVBelegePosZugangskennung".
    /// </summary>
    [Serializable()]
    public class IVBelegePosZugangskennungItem : EntityItem {
        
        #region Constructors
        
        /// <summary>
        /// Leaves every field, key parts included, unassigned.
        /// </summary>
        public IVBelegePosZugangskennungItem() {
        }
        
        /// <summary>
        /// Assigns the five key fields only. The remaining fields stay unassigned, and Create and
        /// Delete both use this constructor.
        /// </summary>
        public IVBelegePosZugangskennungItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            this.ZaehllisteID = zaehllisteID;
            this.Position = position;
            this.BestandsID = bestandsID;
            this.IVBestandsID = iVBestandsID;
           	this.Mandant = mandant;
        }
        
        /// <summary>
        /// Copy constructor to be used for entity duplication.
        /// </summary>
        public IVBelegePosZugangskennungItem(IVBelegePosZugangskennungItem source) {
            // After Clone, IVBestandsID is set to 0, so the copy differs from its source in that
            // key part. For example, a source with IVBestandsID 42 yields a copy with the same
            // other four key values and IVBestandsID 0.
            this.Clone(source);
            this.IVBestandsID = 0;
        }
        
        #endregion Constructors
        
        #region Exposed entity properties

        /// <summary>
        /// Each property reads and writes the base field store under its constant. The same
        /// constants name the clauses in Fetch.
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

        /// <summary>
        /// BestandsID and IVBestandsID are both key parts here. Of the five, only IVBestandsID is
        /// overwritten by the copy constructor.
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
                
        public const string MandantFieldID = "Mandant";
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        
        /// <summary>
        /// Reads through GetNullableString, while the hidden companion reads the same field with
        /// GetString and cannot be set.
        /// </summary>
        public const string ZugangskennungFieldID = "Zugangskennung";
        public string Zugangskennung {
            get { return GetNullableString(ZugangskennungFieldID); }
            set { this[ZugangskennungFieldID] = value; }
        }
        
        /// <summary>
        /// This is hidden from binding and browsing, so Zugangskennung is the bindable, writable
        /// one.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ZugangskennungValue {
            get { return GetString(ZugangskennungFieldID); }
        }

        /// <summary>
        /// This is a nullable, writable Gezaehlt paired with a hidden, read-only GezaehltValue over
        /// the same field.
        /// </summary>
        public const string GezaehltFieldID = "Gezaehlt";
        public decimal? Gezaehlt {
            get { return GetNullableDecimal(GezaehltFieldID); }
            set { this[GezaehltFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GezaehltValue {
            get { return GetDecimal(GezaehltFieldID); }
        }

        /// <summary>
        /// This is the same pairing for Lagerbestand.
        /// </summary>
        public const string LagerbestandFieldID = "Lagerbestand";
        public decimal? Lagerbestand {
            get { return GetNullableDecimal(LagerbestandFieldID); }
            set { this[LagerbestandFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal LagerbestandValue {
            get { return GetDecimal(LagerbestandFieldID); }
        }

        public const string TimestampFieldID = "Timestamp";
        /// <summary>
        /// Timestamp bytes are hidden from binding and browsing yet still settable.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Reports this item class, which the set reports as well.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosZugangskennungItem); }
        }
        
        #endregion Exposed entity properties
        
        #region Entity Facade
        
        /// <summary>
        /// Runs the key constructor, then assigns Adapter in the initializer. Unlike the copy
        /// constructor, this keeps the given IVBestandsID.
        /// </summary>
        public static IVBelegePosZugangskennungItem Create(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            return new IVBelegePosZugangskennungItem(zaehllisteID, position, bestandsID, iVBestandsID, mandant) {
                Adapter = adapter
            };
        }
        
        /// <summary>
        /// This defaults uncommittedSnapshot to false.
        /// </summary>
        public static IVBelegePosZugangskennungItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            return Fetch(adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant, false);
        }
        
        /// <summary>
        /// Sets the snapshot flag, then adds one clause for each of the five key parts.
        /// </summary>
        public static IVBelegePosZugangskennungItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	parameters.AddClauseParameter(IVBelegePosZugangskennungItem.ZaehllisteIDFieldID, zaehllisteID);
        	parameters.AddClauseParameter(IVBelegePosZugangskennungItem.PositionFieldID, position);
        	parameters.AddClauseParameter(IVBelegePosZugangskennungItem.BestandsIDFieldID, bestandsID);
        	parameters.AddClauseParameter(IVBelegePosZugangskennungItem.IVBestandsIDFieldID, iVBestandsID);
        	parameters.AddClauseParameter(IVBelegePosZugangskennungItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only item fetch that calls the adapter.
        /// </summary>
        public static IVBelegePosZugangskennungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<IVBelegePosZugangskennungItem>(parameters);
        }
        
        /// <summary>
        /// Sends an unbound item holding the five key values to TryDelete and returns only
        /// IsSucceeded.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            IVBelegePosZugangskennungItem item = new IVBelegePosZugangskennungItem(zaehllisteID, position, bestandsID, iVBestandsID, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        /// <summary>
        /// Empty override: no constrained data is updated for a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        
        #endregion Entity Facade
    }
}
