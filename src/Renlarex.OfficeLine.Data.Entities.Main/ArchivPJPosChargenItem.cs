using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Represents an instance of the ARCHIV_PJ_POS_Charge (Lot) table.
    /// </summary>
    #region Entity Class
    [Serializable()]
    public class ArchivPJPosChargenItem : EntityItem {
        #region Constructors
        /// <summary>
        /// Parameterless form leaves every field unset and the adapter unassigned, so a later
        /// Create or Fetch supplies the binding.
        /// </summary>
        public ArchivPJPosChargenItem()
            : base() {}

        /// <summary>
        /// The eight arguments together form the full key used by Fetch, Delete and FindItem; Menge
        /// and Timestamp are not part of it and stay unset here.
        /// </summary>
        public ArchivPJPosChargenItem(int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID)
            : this() {
            this.AenderungsNr = aenderungsNr;
            this.BelPosID = belPosID;
            this.BelPosStID = belPosStID;
            this.PlatzID = platzID;
            this.Charge = charge;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
            this.BestandsID = bestandsID;
        }

        /// <summary>
        /// Copies the source's field values through Clone instead of sharing them, so the new item
        /// starts from the same state as the source.
        /// </summary>
        public ArchivPJPosChargenItem(ArchivPJPosChargenItem source)
            : this() {
            this.Clone(source);
        }
        #endregion

        #region Properties
        // Field ID's
        public const string AenderungsNrFieldID = "AenderungsNr";
        /// <summary>
        /// These names double as indexer keys, query clause names and predicate names, so renaming
        /// one must be matched wherever the same name is used.
        /// </summary>
        public const string BelPosIDFieldID = "BelPosID";
        public const string BelPosStIDFieldID = "BelPosStID";
        public const string PlatzIDFieldID = "PlatzID";
        public const string ChargeFieldID = "Charge";
        public const string ErfassungstypFieldID = "Erfassungstyp";
        public const string MandantFieldID = "Mandant";
        public const string BestandsIDFieldID = "BestandsID";
        public const string MengeFieldID = "Menge";
        public const string TimestampFieldID = "Timestamp";

        #region AenderungsNr 
        /// <summary>
        /// Gets or sets the value of AenderungsNr.
        /// </summary>
        public int AenderungsNr {
            get {
                return this.GetInt32(AenderungsNrFieldID);
            }
            set {
                this[AenderungsNrFieldID] = value;
            }
        }
        #endregion

        #region BelPosID 
        /// <summary>
        /// Gets or sets the value of BelPosID.
        /// </summary>
        public int BelPosID {
            get {
                return this.GetInt32(BelPosIDFieldID);
            }
            set {
                this[BelPosIDFieldID] = value;
            }
        }
        #endregion

        #region BelPosStID 
        /// <summary>
        /// Gets or sets the value of BelPosStID.
        /// </summary>
        public int BelPosStID {
            get {
                return this.GetInt32(BelPosStIDFieldID);
            }
            set {
                this[BelPosStIDFieldID] = value;
            }
        }
        #endregion

        #region PlatzID 
        /// <summary>
        /// Gets or sets the value of PlatzID.
        /// </summary>
        public int PlatzID {
            get {
                return this.GetInt32(PlatzIDFieldID);
            }
            set {
                this[PlatzIDFieldID] = value;
            }
        }
        #endregion

        #region Charge 
        /// <summary>
        /// Gets or sets the value of Charge.
        /// </summary>
        public string Charge {
            get {
                return this.GetString(ChargeFieldID);
            }
            set {
                this[ChargeFieldID] = value;
            }
        }
        #endregion

        #region Erfassungstyp 
        /// <summary>
        /// Gets or sets the value of Erfassungstyp.
        /// </summary>
        public int Erfassungstyp {
            get {
                return this.GetInt32(ErfassungstypFieldID);
            }
            set {
                this[ErfassungstypFieldID] = value;
            }
        }
        #endregion

        #region Mandant 
        /// <summary>
        /// Gets or sets the value of Mandant.
        /// </summary>
        public short Mandant {
            get {
                return this.GetInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }
        #endregion

        #region BestandsID 
        /// <summary>
        /// Gets or sets the value of BestandsID.
        /// </summary>
        public int BestandsID {
            get {
                return this.GetInt32(BestandsIDFieldID);
            }
            set {
                this[BestandsIDFieldID] = value;
            }
        }
        #endregion

        #region Menge 
        /// <summary>
        /// Gets or sets the value of Menge.
        /// </summary>
        public decimal? Menge {
            // Returns null when no quantity is stored, unlike MengeValue, which reads the same
            // field as a plain decimal.
            get {
                return this.GetNullableDecimal(MengeFieldID);
            }
            set {
                this[MengeFieldID] = value;
            }
        }
        #endregion

        #region Menge (not nullable)
        /// <summary>
        /// !! Do not use this member in formulas !!<br/>
        /// Gets the value of Menge.<br/>
        /// This field may not be null, and does not allow null assignments.<br/>
        /// It is not intend for data binding.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeValue {
            // Reads the field without a null check; use Menge when the stored quantity may be
            // absent.
            get {
                return this.GetDecimal(MengeFieldID);
            }
        }
        #endregion

        #region Timestamp 
        /// <summary>
        /// Gets or sets the value of Timestamp.
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp {
            // Returned as stored, so a caller changing the array changes what the item holds.
            get {
                return this.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        /// <summary>
        /// Overridden so the adapter maps this item to its own table rather than to the base entity
        /// type.
        /// </summary>
        public override Type EntityType {
            get {
                return typeof(ArchivPJPosChargenItem);
            }
        }
        #endregion

        #region Methods
        #region Create 
        /// <summary>
        /// Constructs an instance of the ARCHIV_PJ_POS_Charge (Lot) table bound to the specified adapter.
        /// </summary>
        public static ArchivPJPosChargenItem Create(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID) {
            // The adapter is set after construction, so the key values are assigned before the
            // item is bound.
            return new ArchivPJPosChargenItem(aenderungsNr,  belPosID,  belPosStID,  platzID,  charge,  erfassungstyp,  mandant,  bestandsID) { Adapter = adapter };
        }
        #endregion

        #region Fetch 
        /// <summary>
        /// Fetches the ARCHIV_PJ_POS_Charge (Lot) specified by the primary key.
        /// Returns null if the specified item could not be found.
        /// </summary>
        public static ArchivPJPosChargenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID) {
            // Passes false so the plain overload does not ask for an uncommitted snapshot.
            return Fetch(adapter, aenderungsNr,  belPosID,  belPosStID,  platzID,  charge,  erfassungstyp,  mandant,  bestandsID, false);
        }

        /// <summary>
        /// Fetches the ARCHIV_PJ_POS_Charge (Lot) specified by the primary key.
        /// Returns null if the specified item could not be found.
        /// </summary>
        public static ArchivPJPosChargenItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            // Set before the clauses are added; the flag only travels with the parameter list and
            // has no effect on the key.
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // All eight key fields are added as clauses, so only an item matching every one of
            // them is returned; a partial key is not possible through this overload.
            parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
            parameters.AddClauseParameter(PlatzIDFieldID, platzID);
            // Charge is the only reference-type key part, so a null lot string is passed into the
            // clause as given.
            parameters.AddClauseParameter(ChargeFieldID, charge);
            parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(BestandsIDFieldID, bestandsID);

            return ArchivPJPosChargenItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an ARCHIV_PJ_POS_Charge (Lot) based upon the specified QueryParameters.
        /// Returns null if the specified item could not be found.
        /// </summary>
        public static new ArchivPJPosChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Declared with new to hide the base Fetch and return the typed item; null comes back
            // when nothing matches.
            return adapter.Fetch<ArchivPJPosChargenItem>(parameters);
        }
        #endregion

        #region Delete 
        /// <summary>
        /// Deletes the ARCHIV_PJ_POS_Charge (Lot) specified by the primary key.
        /// Returns true if the item was successfully deleted, otherwise false.
        /// Will not throw an exception if the item does not exist.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belPosID, int belPosStID, int platzID, string charge, int erfassungstyp, short mandant, int bestandsID) {
            // A detached item carrying only the key is enough for deletion; its other fields stay
            // unset.
            ArchivPJPosChargenItem item = new ArchivPJPosChargenItem(aenderungsNr,  belPosID,  belPosStID,  platzID,  charge,  erfassungstyp,  mandant,  bestandsID);
            // TryDelete reports failure through the result rather than throwing, so a missing row
            // yields false.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion
        #endregion

        /// <summary>
        /// Left empty because this entity has no dependent child data to keep in step.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
    }
    #endregion
}
