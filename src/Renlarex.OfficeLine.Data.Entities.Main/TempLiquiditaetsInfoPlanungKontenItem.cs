namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoPlanungKontenItem Class
    /// <summary>
    /// HOT Filterliste für Positionen die bei der Berechnung der Liquiditätsplanung benötigt werden
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoPlanungKontenItem : EntityItem {
        #region Constants
        /// <summary>
        /// The entity constant for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// The entity constant for the KontoVon field
        /// </summary>
        public const string KontoVonFieldID = "KontoVon";
        /// <summary>
        /// The entity constant for the KontoBis field
        /// </summary>
        public const string KontoBisFieldID = "KontoBis";
        /// <summary>
        /// The entity constant for the Stichtag field
        /// </summary>
        public const string StichtagFieldID = "Stichtag";
        /// <summary>
        /// The entity constant for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructor
        /// <summary>
        /// Virtual Item Construction
        /// </summary>
        public TempLiquiditaetsInfoPlanungKontenItem() : base() {}

        /// <summary>
        /// Persistant Item Construction
        /// </summary>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        public TempLiquiditaetsInfoPlanungKontenItem(int connID, string kontoVon) : base() {
            // The key is ConnID and KontoVon; KontoBis is optional.
            this.ConnID = connID;
            this.KontoVon = kontoVon;
        }

        /// <summary>
        /// Clone Construction
        /// </summary>
        /// <param name="source">Source <see cref="TempLiquiditaetsInfoPlanungKontenItem"/></param>
        public TempLiquiditaetsInfoPlanungKontenItem(TempLiquiditaetsInfoPlanungKontenItem source) { Clone(source); }
        #endregion

        #region Entity Property Definitions
        /// <summary>
        /// Gets or sets the value of the ConnID field.
        /// </summary>
        /// <remarks>connID</remarks>
        public int ConnID { 
            // Each property reads and writes through the base indexer using its field-ID constant.
            get { return GetInt32(ConnIDFieldID); }
            set { this[ConnIDFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the KontoVon field.
        /// </summary>
        /// <remarks>kontoVon</remarks>
        public string KontoVon { 
            get { return GetString(KontoVonFieldID); }
            set { this[KontoVonFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the KontoBis field.
        /// </summary>
        /// <remarks>kontoBis</remarks>
        public string KontoBis { 
            // KontoBis may be null; KontoBisValue gives NullStringDefault instead.
            get { return GetNullableString(KontoBisFieldID); }
            set { this[KontoBisFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the KontoBis field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullStringDefault'/>
        /// </summary>
        /// <remarks>kontoBis</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KontoBisValue { 
            get { return GetString(KontoBisFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the Stichtag field.
        /// </summary>
        /// <remarks>stichtag</remarks>
        public System.Int16 Stichtag { 
            // In this table Stichtag is Int16, not a date as in
            // TempLiquiditaetsInfoPlanungKontenCalcItem.
            get { return GetInt16(StichtagFieldID); }
            set { this[StichtagFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Timestamp field.
        /// </summary>
        /// <remarks>timestamp</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp { 
            // Timestamp is hidden from data binding and from property grids.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region Overidden Properties
        /// <summary>
        /// Gets the type of the <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.
        /// </summary>
        /// <returns>the <see cref="Type"/> of <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.</returns>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoPlanungKontenItem); } }
        #endregion

        #region Static Methods
        /// <summary>
        /// Creates a new instance
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenItem Create(IEntityAdapter adapter, int connID, string kontoVon) {
            // The item is only in memory until the adapter saves it.
            TempLiquiditaetsInfoPlanungKontenItem item = new TempLiquiditaetsInfoPlanungKontenItem(connID, kontoVon);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, int connID, string kontoVon) {
            // Reads committed data by default.
            return Fetch(adapter, connID, kontoVon, false);
        }
        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='uncommittedSnapshot'>Retrieve an uncommitted snapshot of the item. Retrieves the currently committed snapshot if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, int connID, string kontoVon, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // A lookup needs both ConnID and KontoVon.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(KontoVonFieldID, kontoVon);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>A <see cref="QueryParameterList"/> to load an item with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // A no-match result is passed back unchanged.
            return adapter.Fetch<TempLiquiditaetsInfoPlanungKontenItem>(parameters);
        }

        /// <summary>
        /// Deletes a persistant <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> with the specified ID.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <returns>true if such a <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> exists and was deleted, false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, string kontoVon) {
            // Builds an item holding only the key to identify the row to delete.
            TempLiquiditaetsInfoPlanungKontenItem item = new TempLiquiditaetsInfoPlanungKontenItem(connID, kontoVon);
            // Returns false both when no row exists and when the delete fails.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        #region Overrides
        /// <summary>
        /// Left empty because this table has no child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) { }
        #endregion
    }
    #endregion
}
