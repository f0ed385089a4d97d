namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoItem Class
    /// <summary>
    /// Temporäre Tabelle die bei der Fälligkeit von Positionen im Tempkeypad für die Berechnung von Zahlungsmittel verwendet wird
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoItem : EntityItem {
        #region Constants
        /// <summary>
        /// The entity constant for the BelPosID field
        /// </summary>
        public const string BelPosIDFieldID = "BelPosID";
        /// <summary>
        /// The entity constant for the Mode field
        /// </summary>
        public const string ModeFieldID = "Mode";
        /// <summary>
        /// The entity constant for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// The entity constant for the ZKDID field
        /// </summary>
        public const string ZKDIDFieldID = "ZKDID";
        /// <summary>
        /// The entity constant for the VorPosID field
        /// </summary>
        public const string VorPosIDFieldID = "VorPosID";
        /// <summary>
        /// The entity constant for the Faelligkeit field
        /// </summary>
        public const string FaelligkeitFieldID = "Faelligkeit";
        /// <summary>
        /// The entity constant for the Kalenderwoche field
        /// </summary>
        public const string KalenderwocheFieldID = "Kalenderwoche";
        /// <summary>
        /// The entity constant for the Menge field
        /// </summary>
        public const string MengeFieldID = "Menge";
        /// <summary>
        /// The entity constant for the EinzelpreisEW field
        /// </summary>
        public const string EinzelpreisEWFieldID = "EinzelpreisEW";
        /// <summary>
        /// The entity constant for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructor
        /// <summary>
        /// Virtual Item Construction
        /// </summary>
        public TempLiquiditaetsInfoItem() : base() {}

        /// <summary>
        /// Persistant Item Construction
        /// </summary>
        /// <param name='belPosID'>The value of the item's BelPosID</param>
        /// <param name='mode'>The value of the item's Mode</param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zKDID'>The value of the item's ZKDID</param>
        public TempLiquiditaetsInfoItem(int belPosID, System.Int16 mode, int connID, int zKDID) : base() {
            // The four key fields are set here so that Fetch, Delete and FindItem can match this
            // row; the other fields stay unset until assigned.
            this.BelPosID = belPosID;
            this.Mode = mode;
            this.ConnID = connID;
            this.ZKDID = zKDID;
        }

        /// <summary>
        /// Clone Construction
        /// </summary>
        /// <param name="source">Source <see cref="TempLiquiditaetsInfoItem"/></param>
        public TempLiquiditaetsInfoItem(TempLiquiditaetsInfoItem source) { Clone(source); }
        #endregion

        #region Entity Property Definitions
        /// <summary>
        /// Gets or sets the value of the BelPosID field.
        /// </summary>
        /// <remarks>belPosID</remarks>
        public int BelPosID { 
            // Every property reads and writes through the base indexer under its field-ID
            // constant, so renaming a constant changes which column is used.
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Mode field.
        /// </summary>
        /// <remarks>mode</remarks>
        public System.Int16 Mode { 
            // Mode is Int16; passing an int literal to Create, Fetch or Delete needs an explicit
            // cast.
            get { return GetInt16(ModeFieldID); }
            set { this[ModeFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the ConnID field.
        /// </summary>
        /// <remarks>connID</remarks>
        public int ConnID { 
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the ZKDID field.
        /// </summary>
        /// <remarks>zKDID</remarks>
        public int ZKDID { 
            get { return GetInt32(ZKDIDFieldID); }
            set { this[ZKDIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the VorPosID field.
        /// </summary>
        /// <remarks>Verweis auf eine Belegposition bzw. auf eine Fälligkeit</remarks>
        public int VorPosID { 
            // VorPosID is not part of the key, so two rows may share it.
            get { return GetInt32(VorPosIDFieldID); }
            set { this[VorPosIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Faelligkeit field.
        /// </summary>
        /// <remarks>faelligkeit</remarks>
        public System.DateTime Faelligkeit { 
            // Faelligkeit and Kalenderwoche are stored independently; nothing here keeps the week
            // in step with the date.
            get { return GetDateTime(FaelligkeitFieldID); }
            set { this[FaelligkeitFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Kalenderwoche field.
        /// </summary>
        /// <remarks>kalenderwoche</remarks>
        public int Kalenderwoche { 
            get { return GetInt32(KalenderwocheFieldID); }
            set { this[KalenderwocheFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Menge field.
        /// </summary>
        /// <remarks>menge</remarks>
        public decimal Menge { 
            get { return GetDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the EinzelpreisEW field.
        /// </summary>
        /// <remarks>menge in Mandantenwährung</remarks>
        public decimal EinzelpreisEW { 
            // EinzelpreisEW is a plain decimal, not nullable, unlike the amount fields of
            // TempLiquiditaetsInfoKontenItem.
            get { return GetDecimal(EinzelpreisEWFieldID); }
            set { this[EinzelpreisEWFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Timestamp field.
        /// </summary>
        /// <remarks>timestamp</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp { 
            // Timestamp is hidden from data binding and from property grids, so it does not show
            // in bound views.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region Overidden Properties
        /// <summary>
        /// Gets the type of the <see cref="TempLiquiditaetsInfoItem"/>.
        /// </summary>
        /// <returns>the <see cref="Type"/> of <see cref="TempLiquiditaetsInfoItem"/>.</returns>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoItem); } }
        #endregion

        #region Static Methods
        /// <summary>
        /// Creates a new instance
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='belPosID'>The value of the item's BelPosID</param>
        /// <param name='mode'>The value of the item's Mode</param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zKDID'>The value of the item's ZKDID</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoItem"/>.</returns>
        public static TempLiquiditaetsInfoItem Create(IEntityAdapter adapter, int belPosID, System.Int16 mode, int connID, int zKDID) {
            // Create only builds the item in memory and attaches the adapter; nothing is written
            // until the adapter saves it.
            TempLiquiditaetsInfoItem item = new TempLiquiditaetsInfoItem(belPosID, mode, connID, zKDID);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='belPosID'>The value of the item's BelPosID</param>
        /// <param name='mode'>The value of the item's Mode</param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zKDID'>The value of the item's ZKDID</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoItem"/>.</returns>
        public static TempLiquiditaetsInfoItem Fetch(IEntityAdapter adapter, int belPosID, System.Int16 mode, int connID, int zKDID) {
            // Defaults to the committed snapshot; pass true to see rows not yet committed.
            return Fetch(adapter, belPosID, mode, connID, zKDID, false);
        }
        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='belPosID'>The value of the item's BelPosID</param>
        /// <param name='mode'>The value of the item's Mode</param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zKDID'>The value of the item's ZKDID</param>
        /// <param name='uncommittedSnapshot'>Retrieve an uncommitted snapshot of the item. Retrieves the currently committed snapshot if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoItem"/>.</returns>
        public static TempLiquiditaetsInfoItem Fetch(IEntityAdapter adapter, int belPosID, System.Int16 mode, int connID, int zKDID, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // All four key fields go into the clause, so a row is found only when every one of
            // them matches.
            parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
            parameters.AddClauseParameter(ModeFieldID, mode);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(ZKDIDFieldID, zKDID);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>A <see cref="QueryParameterList"/> to load an item with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoItem"/>.</returns>
        public static TempLiquiditaetsInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Whatever the adapter returns when no row matches is passed straight back to the
            // caller.
            return adapter.Fetch<TempLiquiditaetsInfoItem>(parameters);
        }

        /// <summary>
        /// Deletes a persistant <see cref="TempLiquiditaetsInfoItem"/> with the specified ID.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='belPosID'>The value of the item's BelPosID</param>
        /// <param name='mode'>The value of the item's Mode</param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zKDID'>The value of the item's ZKDID</param>
        /// <returns>true if such a <see cref="TempLiquiditaetsInfoItem"/> exists and was deleted, false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, int belPosID, System.Int16 mode, int connID, int zKDID) {
            // Deletion builds a fresh item holding only the key, so the other fields and the
            // Timestamp are unset at delete time.
            TempLiquiditaetsInfoItem item = new TempLiquiditaetsInfoItem(belPosID, mode, connID, zKDID);
            // The outcome is reduced to a bool, so a missing row and a failed delete both come
            // back as false.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        #region Overrides
        /// <summary>
        /// Left empty because this table has no dependent child entities to keep in step.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }
        #endregion
    }
    #endregion
}
