/*
 * Represents one row of IVKorrekturen, keyed by KorrekturID and Mandant, with values held in the
 * base field store under the FieldID constants. Create, Fetch and Delete take just these two key
 * values. Fetch goes through a QueryParameterList to adapter.Fetch. Delete hands an unbound,
 * key-only item to TryDelete. ZaehllisteID and Position are optional nullable fields here rather
 * than key parts. Copies made with the copy constructor get KorrekturID 0.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.ComponentModel;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntityItem object for the entity "IVKorrekturen".
    /// </summary>
    [Serializable()]
    public class IVKorrekturenItem : EntityItem {
        
        #region Constructors
        
        /// <summary>
        /// Leaves KorrekturID, Mandant and every other field unassigned.
        /// </summary>
        public IVKorrekturenItem() {
        }
        
        /// <summary>
        /// Assigns the two key fields only. Create and Delete both build their items here.
        /// </summary>
        public IVKorrekturenItem(int korrekturID, short mandant) {
            this.KorrekturID = korrekturID;
           	this.Mandant = mandant;
        }
        
        /// <summary>
        /// Copy constructor to be used for entity duplication.
        /// </summary>
        public IVKorrekturenItem(IVKorrekturenItem source) {
            // After Clone, KorrekturID is set to 0 while Mandant and the other fields keep the
            // source's values. For example, a source with KorrekturID 17 and Mandant 1 yields a
            // copy with KorrekturID 0 and Mandant 1.
            this.Clone(source);
            this.KorrekturID = 0;
        }
        
        #endregion Constructors
        
        #region Exposed entity properties

        /// <summary>
        /// Each property reads and writes the base field store under its constant, and the key
        /// constants also name the clauses in Fetch.
        /// </summary>
        public const string KorrekturIDFieldID = "KorrekturID";
        public int KorrekturID {
            get { return GetInt32(KorrekturIDFieldID); }
            set { this[KorrekturIDFieldID] = value; }
        }
        
        public const string MandantFieldID = "Mandant";
        public short Mandant {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        
        /// <summary>
        /// This is nullable here, unlike in the history entities where it is a key part.
        /// ZaehllisteIDValue reads the same field through GetInt32 and has no setter.
        /// </summary>
        public const string ZaehllisteIDFieldID = "ZaehllisteID";
        public int? ZaehllisteID {
            get { return GetNullableInt32(ZaehllisteIDFieldID); }
            set { this[ZaehllisteIDFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int ZaehllisteIDValue {
            get { return GetInt32(ZaehllisteIDFieldID); }
        }

        /// <summary>
        /// This is nullable and optional, paired with the hidden, read-only PositionValue.
        /// </summary>
        public const string PositionFieldID = "Position";
        public int? Position {
            get { return GetNullableInt32(PositionFieldID); }
            set { this[PositionFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public int PositionValue {
            get { return GetInt32(PositionFieldID); }
        }

        /// <summary>
        /// Korrekturdatum is a nullable DateTime. KorrekturdatumValue reads the same field through
        /// GetDateTime.
        /// </summary>
        public const string KorrekturdatumFieldID = "Korrekturdatum";
        public DateTime? Korrekturdatum {
            get { return GetNullableDateTime(KorrekturdatumFieldID); }
            set { this[KorrekturdatumFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime KorrekturdatumValue {
            get { return GetDateTime(KorrekturdatumFieldID); }
        }

        /// <summary>
        /// This is a nullable string read with GetNullableString, and BenutzerValue reads it with
        /// GetString.
        /// </summary>
        public const string BenutzerFieldID = "Benutzer";
        public string Benutzer {
            get { return GetNullableString(BenutzerFieldID); }
            set { this[BenutzerFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BenutzerValue {
            get { return GetString(BenutzerFieldID); }
        }

        /// <summary>
        /// This is a nullable short with a hidden, read-only StatusValue over the same field.
        /// </summary>
        public const string StatusFieldID = "Status";
        public short? Status {
            get { return GetNullableInt16(StatusFieldID); }
            set { this[StatusFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short StatusValue {
            get { return GetInt16(StatusFieldID); }
        }

        /// <summary>
        /// Beschreibung follows the same nullable/Value pattern as Benutzer.
        /// </summary>
        public const string BeschreibungFieldID = "Beschreibung";
        public string Beschreibung {
            get { return GetNullableString(BeschreibungFieldID); }
            set { this[BeschreibungFieldID] = value; }
        }
        
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BeschreibungValue {
            get { return GetString(BeschreibungFieldID); }
        }

        public const string TimestampFieldID = "Timestamp";
        /// <summary>
        /// Timestamp bytes are hidden from binding and browsing but remain settable.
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
            get { return typeof(IVKorrekturenItem); }
        }
        
        #endregion Exposed entity properties
        
        #region Entity Facade
        
        /// <summary>
        /// Runs the key constructor, then assigns Adapter in the initializer. Unlike the copy
        /// constructor, this keeps the KorrekturID passed in.
        /// </summary>
        public static IVKorrekturenItem Create(IEntityAdapter adapter, int korrekturID, short mandant) {
            return new IVKorrekturenItem(korrekturID, mandant) {
                Adapter = adapter
            };
        }
        
        /// <summary>
        /// This defaults uncommittedSnapshot to false.
        /// </summary>
        public static IVKorrekturenItem Fetch(IEntityAdapter adapter, int korrekturID, short mandant) {
            return Fetch(adapter, korrekturID, mandant, false);
        }
        
        /// <summary>
        /// Sets the snapshot flag, then adds two clauses, KorrekturID and Mandant.
        /// </summary>
        public static IVKorrekturenItem Fetch(IEntityAdapter adapter, int korrekturID, short mandant, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	parameters.AddClauseParameter(IVKorrekturenItem.KorrekturIDFieldID, korrekturID);
        	parameters.AddClauseParameter(IVKorrekturenItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only item fetch that calls the adapter.
        /// </summary>
        public static IVKorrekturenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<IVKorrekturenItem>(parameters);
        }
        
        /// <summary>
        /// Hands an unbound item holding KorrekturID and Mandant to TryDelete and returns only
        /// IsSucceeded.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int korrekturID, short mandant) {
            IVKorrekturenItem item = new IVKorrekturenItem(korrekturID, mandant);
            return adapter.TryDelete(item).IsSucceeded;
        }
        
        /// <summary>
        /// Empty override: nothing happens for a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        
        #endregion Entity Facade
    }
}
