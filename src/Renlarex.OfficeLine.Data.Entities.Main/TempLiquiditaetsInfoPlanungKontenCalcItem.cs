namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoPlanungKontenCalcItem Class
    /// <summary>
    /// HOT Berechnungstabelle für Positionen der Liquiditätsplanung
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoPlanungKontenCalcItem : EntityItem {
        #region Constants
        /// <summary>
        /// The entity constant for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// The entity constant for the Zahlungsrichtung field
        /// </summary>
        public const string ZahlungsrichtungFieldID = "Zahlungsrichtung";
        /// <summary>
        /// The entity constant for the Position field
        /// </summary>
        public const string PositionFieldID = "Position";
        /// <summary>
        /// The entity constant for the Kalenderwoche field
        /// </summary>
        public const string KalenderwocheFieldID = "Kalenderwoche";
        /// <summary>
        /// The entity constant for the KontoVon field
        /// </summary>
        public const string KontoVonFieldID = "KontoVon";
        /// <summary>
        /// The entity constant for the SaKto field
        /// </summary>
        public const string SaKtoFieldID = "SaKto";
        /// <summary>
        /// The entity constant for the Saldo field
        /// </summary>
        public const string SaldoFieldID = "Saldo";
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
        public TempLiquiditaetsInfoPlanungKontenCalcItem() : base() {}

        /// <summary>
        /// Persistant Item Construction
        /// </summary>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zahlungsrichtung'>The value of the item's Zahlungsrichtung</param>
        /// <param name='position'>The value of the item's Position</param>
        /// <param name='kalenderwoche'>The value of the item's Kalenderwoche</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='saKto'>The value of the item's SaKto</param>
        public TempLiquiditaetsInfoPlanungKontenCalcItem(int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto) : base() {
            // The key has six fields: connection, direction, position, week and the two account
            // strings. Saldo and Stichtag are not part of it.
            this.ConnID = connID;
            this.Zahlungsrichtung = zahlungsrichtung;
            this.Position = position;
            this.Kalenderwoche = kalenderwoche;
            this.KontoVon = kontoVon;
            this.SaKto = saKto;
        }

        /// <summary>
        /// Clone Construction
        /// </summary>
        /// <param name="source">Source <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/></param>
        public TempLiquiditaetsInfoPlanungKontenCalcItem(TempLiquiditaetsInfoPlanungKontenCalcItem source) { Clone(source); }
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
        /// Gets or sets the value of the Zahlungsrichtung field.
        /// </summary>
        /// <remarks>Zahlungsrichtung. (1&#160;=&#160;einzahlung, 2&#160;=&#160;Auszahlung)</remarks>
        public System.Int16 Zahlungsrichtung { 
            // Zahlungsrichtung uses 1 for inflow and 2 for outflow, as the remark states; nothing
            // here checks the value.
            get { return GetInt16(ZahlungsrichtungFieldID); }
            set { this[ZahlungsrichtungFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Position field.
        /// </summary>
        /// <remarks>position</remarks>
        public int Position { 
            get { return GetInt32(PositionFieldID); }
            set { this[PositionFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Kalenderwoche field.
        /// </summary>
        /// <remarks>kalenderwoche</remarks>
        public int Kalenderwoche { 
            // Kalenderwoche is part of the key, so each week gets its own row for the same account
            // range.
            get { return GetInt32(KalenderwocheFieldID); }
            set { this[KalenderwocheFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the KontoVon field.
        /// </summary>
        /// <remarks>kontoVon</remarks>
        public string KontoVon { 
            // KontoVon and SaKto are keys and must not be null, since they are read with
            // GetString.
            get { return GetString(KontoVonFieldID); }
            set { this[KontoVonFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the SaKto field.
        /// </summary>
        /// <remarks>saKto</remarks>
        public string SaKto { 
            get { return GetString(SaKtoFieldID); }
            set { this[SaKtoFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Saldo field.
        /// </summary>
        /// <remarks>saldo in Stichtagswährung</remarks>
        public decimal Saldo { 
            // Saldo is a plain, non-nullable decimal in the key-date currency.
            get { return GetDecimal(SaldoFieldID); }
            set { this[SaldoFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Stichtag field.
        /// </summary>
        /// <remarks>stichtag</remarks>
        public Nullable<System.DateTime> Stichtag { 
            // Stichtag may be null; StichtagValue gives NullDateTimeDefault for null instead.
            get { return GetNullableDateTime(StichtagFieldID); }
            set { this[StichtagFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Stichtag field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDateTimeDefault'/>
        /// </summary>
        /// <remarks>stichtag</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public DateTime StichtagValue { 
            get { return GetDateTime(StichtagFieldID); }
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
        /// Gets the type of the <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.
        /// </summary>
        /// <returns>the <see cref="Type"/> of <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.</returns>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoPlanungKontenCalcItem); } }
        #endregion

        #region Static Methods
        /// <summary>
        /// Creates a new instance
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zahlungsrichtung'>The value of the item's Zahlungsrichtung</param>
        /// <param name='position'>The value of the item's Position</param>
        /// <param name='kalenderwoche'>The value of the item's Kalenderwoche</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='saKto'>The value of the item's SaKto</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcItem Create(IEntityAdapter adapter, int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto) {
            // The item is only in memory until the adapter saves it.
            TempLiquiditaetsInfoPlanungKontenCalcItem item = new TempLiquiditaetsInfoPlanungKontenCalcItem(connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zahlungsrichtung'>The value of the item's Zahlungsrichtung</param>
        /// <param name='position'>The value of the item's Position</param>
        /// <param name='kalenderwoche'>The value of the item's Kalenderwoche</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='saKto'>The value of the item's SaKto</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcItem Fetch(IEntityAdapter adapter, int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto) {
            // Reads committed data by default.
            return Fetch(adapter, connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto, false);
        }
        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zahlungsrichtung'>The value of the item's Zahlungsrichtung</param>
        /// <param name='position'>The value of the item's Position</param>
        /// <param name='kalenderwoche'>The value of the item's Kalenderwoche</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='saKto'>The value of the item's SaKto</param>
        /// <param name='uncommittedSnapshot'>Retrieve an uncommitted snapshot of the item. Retrieves the currently committed snapshot if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcItem Fetch(IEntityAdapter adapter, int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // All six key fields must match; leaving one out would make this a filtered search
            // rather than a lookup of one row.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(ZahlungsrichtungFieldID, zahlungsrichtung);
            parameters.AddClauseParameter(PositionFieldID, position);
            parameters.AddClauseParameter(KalenderwocheFieldID, kalenderwoche);
            parameters.AddClauseParameter(KontoVonFieldID, kontoVon);
            parameters.AddClauseParameter(SaKtoFieldID, saKto);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>A <see cref="QueryParameterList"/> to load an item with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // A no-match result is passed back unchanged.
            return adapter.Fetch<TempLiquiditaetsInfoPlanungKontenCalcItem>(parameters);
        }

        /// <summary>
        /// Deletes a persistant <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> with the specified ID.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='zahlungsrichtung'>The value of the item's Zahlungsrichtung</param>
        /// <param name='position'>The value of the item's Position</param>
        /// <param name='kalenderwoche'>The value of the item's Kalenderwoche</param>
        /// <param name='kontoVon'>The value of the item's KontoVon</param>
        /// <param name='saKto'>The value of the item's SaKto</param>
        /// <returns>true if such a <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> exists and was deleted, false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto) {
            // Builds an item holding only the six key fields to identify the row to delete.
            TempLiquiditaetsInfoPlanungKontenCalcItem item = new TempLiquiditaetsInfoPlanungKontenCalcItem(connID, zahlungsrichtung, position, kalenderwoche, kontoVon, saKto);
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
