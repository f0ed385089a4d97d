using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;
using System.Data;
using System.Text;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Record of one production order operation for shop-floor data collection; the key consists of
    /// BelId, BelPosId, BelAgPosId, Mandant and ConnId.
    /// </summary>
    [Serializable]
    public class TempPpsBdeFaBelegeItem : EntityItem {
        #region Public Constants
        /// <summary>
        /// These names are used both for property storage and as query clause fields, so they must
        /// match the stored field names exactly.
        /// </summary>
        public const string BelIdFieldID = "BelId";
        public const string BelPosIdFieldID = "BelPosId";
        public const string BelAgPosIdFieldID = "BelAgPosId";
        /// <summary>
        /// Mandant is an Int16 key part, unlike the Int32 parts beside it; passing it as another
        /// type changes the constructor and Fetch overload chosen.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        public const string ConnIdFieldID = "ConnId";
        public const string PositionFieldID = "Position";
        public const string RessourcetypFieldID = "Ressourcetyp";
        public const string TerminalIdFieldID = "TerminalId";
        public const string MitarbeiterFieldID = "Mitarbeiter";
        public const string RessourcenummerFieldID = "Ressourcenummer";
        public const string RessMatchcodeFieldID = "RessMatchcode";
        public const string DimensionstextFieldID = "Dimensionstext";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIdFieldID = "AuspraegungId";
        public const string VarianteFieldID = "Variante";
        public const string FaMatchcodeFieldID = "FaMatchcode";
        public const string FaBezeichnungFieldID = "FaBezeichnung";
        public const string SollstartterminFieldID = "Sollstarttermin";
        public const string SollendterminFieldID = "Sollendtermin";
        public const string SollmengeFieldID = "Sollmenge";
        public const string DezimalstellenFieldID = "Dezimalstellen";
        public const string NachweispflichtFieldID = "Nachweispflicht";
        public const string ChargenpflichtFieldID = "Chargenpflicht";
        public const string PlatzIdFieldID = "PlatzId";
        public const string TimestampFieldID = "Timestamp";
        #endregion


        #region Constructors
        /// <summary>Initializes a new instance of the <see cref="TempPpsBdeFaBelegeItem"/> class.</summary>
        public TempPpsBdeFaBelegeItem() {
        }

        /// <summary>Initializes a new instance of the <see cref="TempPpsBdeFaBelegeItem"/> class using Primary Key and other mandatory data.</summary>
        public TempPpsBdeFaBelegeItem(Int32 belId, Int32 belPosId, Int32 belAgPosId, Int16 mandant, Int32 connId) {
            // Setting all five key parts lets the item be used directly for Fetch, Delete or
            // saving.
            this.BelId = belId;
            this.BelPosId = belPosId;
            this.BelAgPosId = belAgPosId;
            this.Mandant = mandant;
            this.ConnId = connId;
        }

        /// <summary>Initializes a new instance of the <see cref="TempPpsBdeFaBelegeItem"/> class by providing a source object for cloning.</summary>
        public TempPpsBdeFaBelegeItem(TempPpsBdeFaBelegeItem source) {
            // Copies all field values of the source, key included; the adapter is not assigned by
            // this code.
            base.Clone(source);
        }
        #endregion


        #region Public Properties
        /// <summary>Gets or sets the value of the BelId property.</summary>
        public Int32 BelId {
            get { return (Int32)this.GetInt32(BelIdFieldID); }
            set { this[BelIdFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the BelPosId property.</summary>
        public Int32 BelPosId {
            get { return (Int32)this.GetInt32(BelPosIdFieldID); }
            set { this[BelPosIdFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the BelAgPosId property.</summary>
        public Int32 BelAgPosId {
            get { return (Int32)this.GetInt32(BelAgPosIdFieldID); }
            set { this[BelAgPosIdFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Mandant property.</summary>
        public Int16 Mandant {
            get { return (Int16)this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the ConnId property.</summary>
        public Int32 ConnId {
            get { return (Int32)this.GetInt32(ConnIdFieldID); }
            set { this[ConnIdFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Position property.</summary>
        public Int32 Position {
            // Position is non-nullable, so an unset value is read through GetInt32 and not
            // returned as null.
            get { return (Int32)this.GetInt32(PositionFieldID); }
            set { this[PositionFieldID] = value; }
        }

        /// <summary>Gets or sets the value of the Ressourcetyp property.</summary>
        public String Ressourcetyp {
            get { return (String)this.GetNullableString(RessourcetypFieldID); }
            set { this[RessourcetypFieldID] = value; }
        }

        /// <summary>Gets the value of the Ressourcetyp property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String RessourcetypValue {
            get { return (String)this.GetString(RessourcetypFieldID); }
        }

        /// <summary>Gets or sets the value of the TerminalId property.</summary>
        public String TerminalId {
            get { return (String)this.GetNullableString(TerminalIdFieldID); }
            set { this[TerminalIdFieldID] = value; }
        }

        /// <summary>Gets the value of the TerminalId property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String TerminalIdValue {
            get { return (String)this.GetString(TerminalIdFieldID); }
        }

        /// <summary>Gets or sets the value of the Mitarbeiter property.</summary>
        public String Mitarbeiter {
            get { return (String)this.GetNullableString(MitarbeiterFieldID); }
            set { this[MitarbeiterFieldID] = value; }
        }

        /// <summary>Gets the value of the Mitarbeiter property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String MitarbeiterValue {
            get { return (String)this.GetString(MitarbeiterFieldID); }
        }

        /// <summary>Gets or sets the value of the Ressourcenummer property.</summary>
        public String Ressourcenummer {
            get { return (String)this.GetNullableString(RessourcenummerFieldID); }
            set { this[RessourcenummerFieldID] = value; }
        }

        /// <summary>Gets the value of the Ressourcenummer property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String RessourcenummerValue {
            get { return (String)this.GetString(RessourcenummerFieldID); }
        }

        /// <summary>Gets or sets the value of the RessMatchcode property.</summary>
        public String RessMatchcode {
            get { return (String)this.GetNullableString(RessMatchcodeFieldID); }
            set { this[RessMatchcodeFieldID] = value; }
        }

        /// <summary>Gets the value of the RessMatchcode property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String RessMatchcodeValue {
            get { return (String)this.GetString(RessMatchcodeFieldID); }
        }

        /// <summary>Gets or sets the value of the Dimensionstext property.</summary>
        public String Dimensionstext {
            get { return (String)this.GetNullableString(DimensionstextFieldID); }
            set { this[DimensionstextFieldID] = value; }
        }

        /// <summary>Gets the value of the Dimensionstext property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String DimensionstextValue {
            get { return (String)this.GetString(DimensionstextFieldID); }
        }

        /// <summary>Gets or sets the value of the Artikelnummer property.</summary>
        public String Artikelnummer {
            // Artikelnummer is nullable on this record, whereas on the consumption record it is a
            // required string with no Value twin.
            get { return (String)this.GetNullableString(ArtikelnummerFieldID); }
            set { this[ArtikelnummerFieldID] = value; }
        }

        /// <summary>Gets the value of the Artikelnummer property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String ArtikelnummerValue {
            get { return (String)this.GetString(ArtikelnummerFieldID); }
        }

        /// <summary>Gets or sets the value of the AuspraegungId property.</summary>
        public Int32? AuspraegungId {
            // Nullable here, unlike the non-nullable AuspraegungID on the consumption record.
            get { return (Int32?)this.GetNullableInt32(AuspraegungIdFieldID); }
            set { this[AuspraegungIdFieldID] = value; }
        }

        /// <summary>Gets the value of the AuspraegungId property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int32 AuspraegungIdValue {
            get { return (Int32)this.GetInt32(AuspraegungIdFieldID); }
        }

        /// <summary>Gets or sets the value of the Variante property.</summary>
        public Int16? Variante {
            get { return (Int16?)this.GetNullableInt16(VarianteFieldID); }
            set { this[VarianteFieldID] = value; }
        }

        /// <summary>Gets the value of the Variante property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int16 VarianteValue {
            get { return (Int16)this.GetInt16(VarianteFieldID); }
        }

        /// <summary>Gets or sets the value of the FaMatchcode property.</summary>
        public String FaMatchcode {
            get { return (String)this.GetNullableString(FaMatchcodeFieldID); }
            set { this[FaMatchcodeFieldID] = value; }
        }

        /// <summary>Gets the value of the FaMatchcode property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String FaMatchcodeValue {
            get { return (String)this.GetString(FaMatchcodeFieldID); }
        }

        /// <summary>Gets or sets the value of the FaBezeichnung property.</summary>
        public String FaBezeichnung {
            get { return (String)this.GetNullableString(FaBezeichnungFieldID); }
            set { this[FaBezeichnungFieldID] = value; }
        }

        /// <summary>Gets the value of the FaBezeichnung property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public String FaBezeichnungValue {
            get { return (String)this.GetString(FaBezeichnungFieldID); }
        }

        /// <summary>Gets or sets the value of the Sollstarttermin property.</summary>
        public DateTime? Sollstarttermin {
            get { return (DateTime?)this.GetNullableDateTime(SollstartterminFieldID); }
            set { this[SollstartterminFieldID] = value; }
        }

        /// <summary>Gets the value of the Sollstarttermin property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public DateTime SollstartterminValue {
            get { return (DateTime)this.GetDateTime(SollstartterminFieldID); }
        }

        /// <summary>Gets or sets the value of the Sollendtermin property.</summary>
        public DateTime? Sollendtermin {
            get { return (DateTime?)this.GetNullableDateTime(SollendterminFieldID); }
            set { this[SollendterminFieldID] = value; }
        }

        /// <summary>Gets the value of the Sollendtermin property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public DateTime SollendterminValue {
            get { return (DateTime)this.GetDateTime(SollendterminFieldID); }
        }

        /// <summary>Gets or sets the value of the Sollmenge property.</summary>
        public Decimal? Sollmenge {
            // Sollmenge is nullable; SollmengeValue reads the same field as a plain Decimal.
            get { return (Decimal?)this.GetNullableDecimal(SollmengeFieldID); }
            set { this[SollmengeFieldID] = value; }
        }

        /// <summary>Gets the value of the Sollmenge property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Decimal SollmengeValue {
            get { return (Decimal)this.GetDecimal(SollmengeFieldID); }
        }

        /// <summary>Gets or sets the value of the Dezimalstellen property.</summary>
        public Int16? Dezimalstellen {
            // Dezimalstellen is stored as its own field next to Sollmenge; nothing in this class
            // rounds Sollmenge with it.
            get { return (Int16?)this.GetNullableInt16(DezimalstellenFieldID); }
            set { this[DezimalstellenFieldID] = value; }
        }

        /// <summary>Gets the value of the Dezimalstellen property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int16 DezimalstellenValue {
            get { return (Int16)this.GetInt16(DezimalstellenFieldID); }
        }

        /// <summary>Gets or sets the value of the Nachweispflicht property.</summary>
        public Boolean Nachweispflicht {
            // Any nonzero stored Int16 reads as true.
            get { return Convert.ToBoolean(this.GetInt16(NachweispflichtFieldID)); }
            set {
                // True is stored as -1 and false as 0, the same flag convention as Chargenpflicht
                // and the consumption record's IstStckElement.
                if (value) {
                    this[NachweispflichtFieldID] = (Int16)(-1);
                } else {
                    this[NachweispflichtFieldID] = (Int16)(0);
                }
            }
        }

        /// <summary>Gets or sets the value of the Chargenpflicht property.</summary>
        public Boolean Chargenpflicht {
            get { return Convert.ToBoolean(this.GetInt16(ChargenpflichtFieldID)); }
            set {
                // Writes the same -1 and 0 values as Nachweispflicht.
                if (value) {
                    this[ChargenpflichtFieldID] = (Int16)(-1);
                } else {
                    this[ChargenpflichtFieldID] = (Int16)(0);
                }
            }
        }

        /// <summary>Gets or sets the value of the PlatzId property.</summary>
        public Int32? PlatzId {
            get { return (Int32?)this.GetNullableInt32(PlatzIdFieldID); }
            set { this[PlatzIdFieldID] = value; }
        }

        /// <summary>Gets the value of the PlatzId property. (This property type is Nullable.)</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Int32 PlatzIdValue {
            get { return (Int32)this.GetInt32(PlatzIdFieldID); }
        }

        /// <summary>Returns Type of the <see cref="TempPpsBdeFaBelegeItem"/></summary>
        public override Type EntityType {
            get { return typeof(TempPpsBdeFaBelegeItem); }
        }

        /// <summary>Gets or sets the value of the Timestamp property.</summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public Byte[] Timestamp {
            // The version stamp is kept with the record and hidden from binding.
            get { return (Byte[])this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion
        

        #region Public Static Methods: Create, Fetch, FetchByAdapter, Delete
        /// <summary>Creates an item entity by setting a reference to the adapter object</summary>
        public static TempPpsBdeFaBelegeItem Create(IEntityAdapter adapter, Int32 belId, Int32 belPosId, Int32 belAgPosId, Int16 mandant, Int32 connId) {
            // The full five-part key is set through the constructor before the adapter is
            // attached.
            TempPpsBdeFaBelegeItem entity = new TempPpsBdeFaBelegeItem(belId, belPosId, belAgPosId, mandant, connId);
            entity.Adapter = adapter;
            return entity;
        }

        /// <summary>Returns an Item entity object by identifying record by unique key</summary>
        public static TempPpsBdeFaBelegeItem Fetch(IEntityAdapter adapter, Int32 belId, Int32 belPosId, Int32 belAgPosId, Int16 mandant, Int32 connId) {
            // Defaults to a committed read of one operation by its full key.
            return TempPpsBdeFaBelegeItem.Fetch(adapter, belId, belPosId, belAgPosId, mandant, connId, false);
        }

        /// <summary>Returns an Item entity object for uncommitted read</summary>
        public static TempPpsBdeFaBelegeItem Fetch(IEntityAdapter adapter, Int32 belId, Int32 belPosId, Int32 belAgPosId, Int16 mandant, Int32 connId, Boolean uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BelIdFieldID, belId);
            parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
            parameters.AddClauseParameter(BelAgPosIdFieldID, belAgPosId);
            // Mandant is passed as the Int16 value it is stored as.
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ConnIdFieldID, connId);
            return TempPpsBdeFaBelegeItem.Fetch(adapter, parameters);
        }

        /// <summary>Returns an Item entity object by setting QueryParameters</summary>
        /// <remarks>returns NULL if no record found.</remarks>
        public static TempPpsBdeFaBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Returns null when no record matches the parameters.
            return adapter.Fetch<TempPpsBdeFaBelegeItem>(parameters);
        }

        /// <summary>Deletes Entity from the Data Store based on unique key</summary>
        public static Boolean Delete(IEntityAdapter adapter, Int32 belId, Int32 belPosId, Int32 belAgPosId, Int16 mandant, Int32 connId) {
            // The delete identifies the row only by the five key parts.
            TempPpsBdeFaBelegeItem entity = new TempPpsBdeFaBelegeItem(belId, belPosId, belAgPosId, mandant, connId);
            // Returns false when the delete does not succeed, including when no row matches the
            // key.
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion


        #region Protected Methods
        /// <summary>Updates the specified constrained child entity</summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        #endregion

    }
}
