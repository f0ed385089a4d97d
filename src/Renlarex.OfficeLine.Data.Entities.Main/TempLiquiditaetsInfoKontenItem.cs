namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using System.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoKontenItem Class
    /// <summary>
    /// Temporäre Tabelle die bei der Fälligkeit von Positionen im Tempkeypad für die Berechnung von Zahlungsmittel verwendet wird
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoKontenItem : EntityItem {
        #region Constants
        /// <summary>
        /// The entity constant for the ConnID field
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// The entity constant for the Typ field
        /// </summary>
        public const string TypFieldID = "Typ";
        /// <summary>
        /// The entity constant for the Schluessel field
        /// </summary>
        public const string SchluesselFieldID = "Schluessel";
        /// <summary>
        /// The entity constant for the Bezeichnung field
        /// </summary>
        public const string BezeichnungFieldID = "Bezeichnung";
        /// <summary>
        /// The entity constant for the WKz field
        /// </summary>
        public const string WKzFieldID = "WKz";
        /// <summary>
        /// The entity constant for the Saldo field
        /// </summary>
        public const string SaldoFieldID = "Saldo";
        /// <summary>
        /// The entity constant for the Scheckumlauf field
        /// </summary>
        public const string ScheckumlaufFieldID = "Scheckumlauf";
        /// <summary>
        /// The entity constant for the Geldtransit field
        /// </summary>
        public const string GeldtransitFieldID = "Geldtransit";
        /// <summary>
        /// The entity constant for the Kreditlinie field
        /// </summary>
        public const string KreditlinieFieldID = "Kreditlinie";
        /// <summary>
        /// The entity constant for the SaldoEW field
        /// </summary>
        public const string SaldoEWFieldID = "SaldoEW";
        /// <summary>
        /// The entity constant for the ScheckumlaufEW field
        /// </summary>
        public const string ScheckumlaufEWFieldID = "ScheckumlaufEW";
        /// <summary>
        /// The entity constant for the GeldtransitEW field
        /// </summary>
        public const string GeldtransitEWFieldID = "GeldtransitEW";
        /// <summary>
        /// The entity constant for the KreditlinieEW field
        /// </summary>
        public const string KreditlinieEWFieldID = "KreditlinieEW";
        /// <summary>
        /// The entity constant for the Timestamp field
        /// </summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructor
        /// <summary>
        /// Virtual Item Construction
        /// </summary>
        public TempLiquiditaetsInfoKontenItem() : base() {}

        /// <summary>
        /// Persistant Item Construction
        /// </summary>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='typ'>The value of the item's Typ</param>
        /// <param name='schluessel'>The value of the item's Schluessel</param>
        public TempLiquiditaetsInfoKontenItem(int connID, System.Int16 typ, string schluessel) : base() {
            // The key is ConnID, Typ and Schluessel; every other field is optional and starts
            // unset.
            this.ConnID = connID;
            this.Typ = typ;
            this.Schluessel = schluessel;
        }

        /// <summary>
        /// Clone Construction
        /// </summary>
        /// <param name="source">Source <see cref="TempLiquiditaetsInfoKontenItem"/></param>
        public TempLiquiditaetsInfoKontenItem(TempLiquiditaetsInfoKontenItem source) { Clone(source); }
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
        /// Gets or sets the value of the Typ field.
        /// </summary>
        /// <remarks>Zahlungsrichtung (1=Einzahlung, 2=Auszahlung)</remarks>
        public System.Int16 Typ { 
            // Typ is Int16; per its remark, 1 is an inflow and 2 an outflow, and nothing here
            // rejects other values.
            get { return GetInt16(TypFieldID); }
            set { this[TypFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Schluessel field.
        /// </summary>
        /// <remarks>schluessel</remarks>
        public string Schluessel { 
            // Schluessel is part of the key and is read with GetString, not the nullable getter.
            get { return GetString(SchluesselFieldID); }
            set { this[SchluesselFieldID] = value; }
        }
        

        /// <summary>
        /// Gets or sets the value of the Bezeichnung field.
        /// </summary>
        /// <remarks>bezeichnung</remarks>
        public string Bezeichnung { 
            // Bezeichnung may be null; use BezeichnungValue to get NullStringDefault instead of
            // null.
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Bezeichnung field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullStringDefault'/>
        /// </summary>
        /// <remarks>bezeichnung</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BezeichnungValue { 
            get { return GetString(BezeichnungFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the WKz field.
        /// </summary>
        /// <remarks>wKz. Null wenn keine Kontowährung vorhanden ist. D.&#160;h.&#160;Währungsmittelwert gebildet aus verschieden WK</remarks>
        public string WKz { 
            // A null WKz carries meaning: no single account currency. Do not replace it with a
            // default before storing.
            get { return GetNullableString(WKzFieldID); }
            set { this[WKzFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the WKz field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullStringDefault'/>
        /// </summary>
        /// <remarks>wKz. Null wenn keine Kontowährung vorhanden ist. D.&#160;h.&#160;Währungsmittelwert gebildet aus verschieden WK</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WKzValue { 
            // WKzValue returns NullStringDefault for null, so a caller cannot tell a null currency
            // from that default.
            get { return GetString(WKzFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the Saldo field.
        /// </summary>
        /// <remarks>saldo in Stichtagswährung</remarks>
        public Nullable<decimal> Saldo { 
            // The amounts are nullable so an unset value can be told apart from zero; the ...Value
            // getters lose that difference.
            get { return GetNullableDecimal(SaldoFieldID); }
            set { this[SaldoFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Saldo field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Stichtagswährung</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SaldoValue { 
            // Returns NullDecimalDefault for a null Saldo, which may look like a real balance in
            // sums.
            get { return GetDecimal(SaldoFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the Scheckumlauf field.
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> Scheckumlauf { 
            // Per the remarks, the cheque, transit and credit-line amounts apply only to bank
            // accounts and stay null otherwise.
            get { return GetNullableDecimal(ScheckumlaufFieldID); }
            set { this[ScheckumlaufFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Scheckumlauf field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ScheckumlaufValue { 
            get { return GetDecimal(ScheckumlaufFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the Geldtransit field.
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> Geldtransit { 
            get { return GetNullableDecimal(GeldtransitFieldID); }
            set { this[GeldtransitFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Geldtransit field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GeldtransitValue { 
            get { return GetDecimal(GeldtransitFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the Kreditlinie field.
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> Kreditlinie { 
            get { return GetNullableDecimal(KreditlinieFieldID); }
            set { this[KreditlinieFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the Kreditlinie field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Stichtagswährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal KreditlinieValue { 
            get { return GetDecimal(KreditlinieFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the SaldoEW field.
        /// </summary>
        /// <remarks>saldo in Mandantenwährung</remarks>
        public Nullable<decimal> SaldoEW { 
            // The EW fields repeat the four amounts in the client currency, while the plain fields
            // are in the key-date currency; keep each pair in step when writing.
            get { return GetNullableDecimal(SaldoEWFieldID); }
            set { this[SaldoEWFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the SaldoEW field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Mandantenwährung</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SaldoEWValue { 
            get { return GetDecimal(SaldoEWFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the ScheckumlaufEW field.
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> ScheckumlaufEW { 
            get { return GetNullableDecimal(ScheckumlaufEWFieldID); }
            set { this[ScheckumlaufEWFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the ScheckumlaufEW field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ScheckumlaufEWValue { 
            get { return GetDecimal(ScheckumlaufEWFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the GeldtransitEW field.
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> GeldtransitEW { 
            get { return GetNullableDecimal(GeldtransitEWFieldID); }
            set { this[GeldtransitEWFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the GeldtransitEW field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal GeldtransitEWValue { 
            get { return GetDecimal(GeldtransitEWFieldID); }
        }
        

        /// <summary>
        /// Gets or sets the value of the KreditlinieEW field.
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        public Nullable<decimal> KreditlinieEW { 
            get { return GetNullableDecimal(KreditlinieEWFieldID); }
            set { this[KreditlinieEWFieldID] = value; }
        }
        /// <summary>
        /// Gets the value of the KreditlinieEW field if it is not Null.
        /// If the field is Null, returns the value of the <see cref='EntityItem.NullDecimalDefault'/>
        /// </summary>
        /// <remarks>saldo in Mandantenwährung. Nur für Bankkonto</remarks>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal KreditlinieEWValue { 
            get { return GetDecimal(KreditlinieEWFieldID); }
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
        /// Gets the type of the <see cref="TempLiquiditaetsInfoKontenItem"/>.
        /// </summary>
        /// <returns>the <see cref="Type"/> of <see cref="TempLiquiditaetsInfoKontenItem"/>.</returns>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoKontenItem); } }
        #endregion

        #region Static Methods
        /// <summary>
        /// Creates a new instance
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='typ'>The value of the item's Typ</param>
        /// <param name='schluessel'>The value of the item's Schluessel</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoKontenItem Create(IEntityAdapter adapter, int connID, System.Int16 typ, string schluessel) {
            // The item exists only in memory until the adapter saves it.
            TempLiquiditaetsInfoKontenItem item = new TempLiquiditaetsInfoKontenItem(connID, typ, schluessel);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='typ'>The value of the item's Typ</param>
        /// <param name='schluessel'>The value of the item's Schluessel</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoKontenItem Fetch(IEntityAdapter adapter, int connID, System.Int16 typ, string schluessel) {
            // Reads committed data by default.
            return Fetch(adapter, connID, typ, schluessel, false);
        }
        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='typ'>The value of the item's Typ</param>
        /// <param name='schluessel'>The value of the item's Schluessel</param>
        /// <param name='uncommittedSnapshot'>Retrieve an uncommitted snapshot of the item. Retrieves the currently committed snapshot if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoKontenItem Fetch(IEntityAdapter adapter, int connID, System.Int16 typ, string schluessel, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            
            // Schluessel is matched as given in the clause; the shown code does not trim or change
            // its case.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(TypFieldID, typ);
            parameters.AddClauseParameter(SchluesselFieldID, schluessel);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Finds and loads a <see cref="TempLiquiditaetsInfoKontenItem"/> item if it exists
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>A <see cref="QueryParameterList"/> to load an item with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenItem"/>.</returns>
        public static TempLiquiditaetsInfoKontenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // A no-match result from the adapter is passed back unchanged.
            return adapter.Fetch<TempLiquiditaetsInfoKontenItem>(parameters);
        }

        /// <summary>
        /// Deletes a persistant <see cref="TempLiquiditaetsInfoKontenItem"/> with the specified ID.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='connID'>The value of the item's ConnID</param>
        /// <param name='typ'>The value of the item's Typ</param>
        /// <param name='schluessel'>The value of the item's Schluessel</param>
        /// <returns>true if such a <see cref="TempLiquiditaetsInfoKontenItem"/> exists and was deleted, false otherwise</returns>
        public static bool Delete(IEntityAdapter adapter, int connID, System.Int16 typ, string schluessel) {
            // Builds an item holding only the key to identify the row to delete.
            TempLiquiditaetsInfoKontenItem item = new TempLiquiditaetsInfoKontenItem(connID, typ, schluessel);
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
