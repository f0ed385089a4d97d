/*
 * Represents one row of IVBelegePosZugangKnHistorie, whose key has five parts: ZaehllisteID,
 * Position, BestandsID, IVBestandsID and Mandant. Values live in the base field store under the
 * FieldID constants. Create, Fetch and Delete each take all five key values. Fetch funnels through
 * a QueryParameterList to adapter.Fetch. Delete sends an unbound, key-only item to TryDelete.
 * Besides the key, the row carries a nullable Zugangskennung, two nullable decimal quantities and
 * a Timestamp.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntityItem object for the entity "IVBelegePosZugangKnHistorie".
    /// </summary>
    [Serializable()]
    public class IVBelegePosZugangKnHistorieItem : EntityItem {
        
        #region Constructors
        
        /// <summary>
        /// Leaves all five key fields unassigned until the properties are set.
        /// </summary>
        public IVBelegePosZugangKnHistorieItem() {
        }
        
        /// <summary>
        /// Sets only the five key fields. Zugangskennung, Gezaehlt, Lagerbestand and Timestamp
        /// remain unassigned, and Create and Delete both rely on this constructor.
        /// </summary>
        public IVBelegePosZugangKnHistorieItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            this.ZaehllisteID = zaehllisteID;
            this.Position = position;
            this.BestandsID = bestandsID;
            this.IVBestandsID = iVBestandsID;
           	this.Mandant = mandant;
        }
        
        /// <summary>
        /// Copy constructor to be used for entity duplication.
        /// </summary>
        public IVBelegePosZugangKnHistorieItem(IVBelegePosZugangKnHistorieItem source) {
            // No key field is reset after Clone, so the copy has the same five key values as the
            // source.
            this.Clone(source);
        }
        
        #endregion Constructors
        
        #region Exposed entity properties

        /// <summary>
        /// Each property reads and writes the base field store under its constant. Fetch uses these
        /// same constants as clause names, so a renamed constant changes the query too.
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
        /// Unlike the serial-number history, BestandsID and IVBestandsID here are key parts. Every
        /// key-based call must supply both of them.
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
        /// This is read through GetNullableString. Its hidden companion below reads the same field
        /// through GetString and has no setter.
        /// </summary>
        public const string ZugangskennungFieldID = "Zugangskennung";
        public string Zugangskennung {
            get { return GetNullableString(ZugangskennungFieldID); }
            set { this[ZugangskennungFieldID] = value; }
        }
        
        /// <summary>
        /// This is hidden from binding and browsing so that only Zugangskennung shows and can be
        /// written.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ZugangskennungValue {
            get { return GetString(ZugangskennungFieldID); }
        }

        /// <summary>
        /// This is the usual pair: a nullable read/write Gezaehlt and a hidden, non-nullable,
        /// read-only GezaehltValue over one field.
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
        /// This is the same pattern for Lagerbestand, with a writable nullable property and a
        /// hidden GetDecimal reader.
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
        /// Timestamp bytes are hidden like the Value companions but remain writable.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Reports this item class, which the set class reports as well.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosZugangKnHistorieItem); }
        }
        
        #endregion Exposed entity properties
        
        #region Entity Facade
        
        /// <summary>
        /// Keys the item through the constructor first, then assigns Adapter in the initializer. No
        /// storage access happens here.
        /// </summary>
        public static IVBelegePosZugangKnHistorieItem Create(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            return new IVBelegePosZugangKnHistorieItem(zaehllisteID, position, bestandsID, iVBestandsID, mandant) {
                Adapter = adapter
            };
        }
        
        /// <summary>
        /// This defaults uncommittedSnapshot to false.
        /// </summary>
        public static IVBelegePosZugangKnHistorieItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            return Fetch(adapter, zaehllisteID, position, bestandsID, iVBestandsID, mandant, false);
        }
        
        /// <summary>
        /// Adds five clauses, one per key part, after setting the snapshot flag. For example,
        /// ZaehllisteID 3, Position 1, BestandsID 10, IVBestandsID 20 and Mandant 1 give five
        /// clauses.
        /// </summary>
        public static IVBelegePosZugangKnHistorieItem Fetch(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	parameters.AddClauseParameter(IVBelegePosZugangKnHistorieItem.ZaehllisteIDFieldID, zaehllisteID);
        	parameters.AddClauseParameter(IVBelegePosZugangKnHistorieItem.PositionFieldID, position);
        	parameters.AddClauseParameter(IVBelegePosZugangKnHistorieItem.BestandsIDFieldID, bestandsID);
        	parameters.AddClauseParameter(IVBelegePosZugangKnHistorieItem.IVBestandsIDFieldID, iVBestandsID);
        	parameters.AddClauseParameter(IVBelegePosZugangKnHistorieItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only item fetch that reaches the adapter, and it also accepts a caller-built
        /// list.
        /// </summary>
        public static IVBelegePosZugangKnHistorieItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<IVBelegePosZugangKnHistorieItem>(parameters);
        }
        
        /// <summary>
        /// The item passed to TryDelete holds just the five key values and no Adapter. The caller
        /// gets only IsSucceeded.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
            IVBelegePosZugangKnHistorieItem item = new IVBelegePosZugangKnHistorieItem(zaehllisteID, position, bestandsID, iVBestandsID, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        /// <summary>
        /// Empty override: nothing is updated for a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        
        #endregion Entity Facade
    }
}
