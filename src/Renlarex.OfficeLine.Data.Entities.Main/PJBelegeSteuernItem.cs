/*
 * Maps one row, keyed by BelID, Erfassungstyp, Mandant and Steuercode, to typed properties that
 * read and write named fields through the EntityItem indexer and typed getters. The FieldID
 * constants act both as field keys and as clause parameter names in Fetch. Create, Fetch and
 * Delete each take the same four key values. Fetch goes through a QueryParameterList to the
 * adapter, and Delete sends a key-only instance to TryDelete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Data;
    using System.Data.SqlTypes;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable()]
    public class PJBelegeSteuernItem : EntityItem {
        /// <summary>
        /// Field names used as indexer keys and as Fetch clause names. PJBelegeSteuernSet refers to
        /// them too, so changing a value changes what both of them address.
        /// </summary>
        public const string BelIDFieldID = "BelID";        
        public const string ErfassungstypFieldID = "Erfassungstyp";        
        public const string MandantFieldID = "Mandant";        
        public const string SteuercodeFieldID = "Steuercode";        
        public const string SteuerbasisFieldID = "Steuerbasis";        
        public const string SteuerbetragFieldID = "Steuerbetrag";        
        public const string TimestampFieldID = "Timestamp";

        public PJBelegeSteuernItem() {
        }
        
        /// <summary>
        /// Sets only the four key fields through their setters and leaves every other field unset.
        /// Create and Delete both start from this constructor.
        /// </summary>
        public PJBelegeSteuernItem(int belID, int erfassungstyp, short mandant, short steuercode) {
            this.BelID = belID;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
            this.Steuercode = steuercode;
        }        
        
        /// <summary>
        /// Takes its state from source through the base Clone, not through the property setters.
        /// </summary>
        public PJBelegeSteuernItem(PJBelegeSteuernItem source) {
            this.Clone(source);
        }
        
        /// <summary>
        /// Four parts make up the key here: BelID, Erfassungstyp, Mandant and Steuercode. All four
        /// are non-nullable, unlike BelID and Steuercode in PJBelegeStuecklistenItem, where they
        /// are nullable non-key fields.
        /// </summary>
        public int BelID {
            get {
                return this.GetInt32(BelIDFieldID);
            }
            set {
                this[BelIDFieldID] = value;
            }
        }
        
        public int Erfassungstyp {
            get {
                return this.GetInt32(ErfassungstypFieldID);
            }
            set {
                this[ErfassungstypFieldID] = value;
            }
        }
        
        public short Mandant {
            get {
                return this.GetInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }
        
        public short Steuercode {
            get {
                return this.GetInt16(SteuercodeFieldID);
            }
            set {
                this[SteuercodeFieldID] = value;
            }
        }
        
        /// <summary>
        /// The settable form uses GetNullableDecimal, so it can carry null, and assigning null
        /// stores null through the indexer.
        /// </summary>
        public Nullable<decimal> Steuerbasis {
            get {
                return this.GetNullableDecimal(SteuerbasisFieldID);
            }
            set {
                this[SteuerbasisFieldID] = value;
            }
        }
        
        /// <summary>
        /// A read-only view of the same Steuerbasis field through GetDecimal. Writes have to go
        /// through Steuerbasis. Both attributes keep this view out of data binding and designers.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal SteuerbasisValue {
            get {
                return this.GetDecimal(SteuerbasisFieldID);
            }
        }
        
        public Nullable<decimal> Steuerbetrag {
            get {
                return this.GetNullableDecimal(SteuerbetragFieldID);
            }
            set {
                this[SteuerbetragFieldID] = value;
            }
        }
        
        /// <summary>
        /// Same pairing as SteuerbasisValue, applied to the Steuerbetrag field.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public decimal SteuerbetragValue {
            get {
                return this.GetDecimal(SteuerbetragFieldID);
            }
        }
        
        /// <summary>
        /// Raw bytes from GetBytes, with a setter but hidden from binding and designers.
        /// </summary>
        [HiddenForDataBindingAttribute()]
        [Browsable(false)]
        public byte[] Timestamp {
            get {
                return this.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }
        public override Type EntityType {
            get {
                return typeof(PJBelegeSteuernItem);
            }
        }
        
        /// <summary>
        /// Builds a key-only item and also attaches adapter through the Adapter initializer. This
        /// method neither fetches nor stores anything.
        /// </summary>
        public static PJBelegeSteuernItem Create(IEntityAdapter adapter, int belID, int erfassungstyp, short mandant, short steuercode) {
            return new PJBelegeSteuernItem(belID, erfassungstyp, mandant, steuercode) { Adapter = adapter };
        }
        /// <summary>
        /// Defaults uncommittedSnapshot to false and forwards the call.
        /// </summary>
        public static PJBelegeSteuernItem Fetch(IEntityAdapter adapter, int belID, int erfassungstyp, short mandant, short steuercode) {
            return PJBelegeSteuernItem.Fetch(adapter, belID, erfassungstyp, mandant, steuercode, false);
        }
        
        /// <summary>
        /// Adds one clause parameter per key field, named by the FieldID constants, and sets
        /// UncommittedSnapshot before handing the list to the adapter overload.
        /// </summary>
        public static PJBelegeSteuernItem Fetch(IEntityAdapter adapter, int belID, int erfassungstyp, short mandant, short steuercode, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(SteuercodeFieldID, steuercode);
            return PJBelegeSteuernItem.Fetch(adapter, parameters);
        }
        
        public static PJBelegeSteuernItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            return adapter.Fetch<PJBelegeSteuernItem>(parameters);
        }
        /// <summary>
        /// Builds a key-only item without attaching adapter, passes it straight to
        /// adapter.TryDelete and returns only the IsSucceeded flag. A caller learns whether the
        /// delete worked, but not why it failed.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int belID, int erfassungstyp, short mandant, short steuercode) {
            PJBelegeSteuernItem entity = new PJBelegeSteuernItem(belID, erfassungstyp, mandant, steuercode);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        
        /// <summary>
        /// The override body is empty, so childEntity causes no change to this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
    }
}
