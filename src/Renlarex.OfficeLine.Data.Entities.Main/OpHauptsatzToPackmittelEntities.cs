using System;
using System.ComponentModel;
using System.Data;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using System.Xml.Serialization;


namespace Renlarex.OfficeLine.Data.Entities
{
    namespace Main
    {
        /// <summary>
        /// ENTITY SET CLASS - OFFENE POSTEN (OpHauptsatzSet, HI_OpHauptsatz)<br/>
        /// Natural-Key-Fields: KtoKo;OpNr;Mandant
        /// </summary>
        [System.Serializable()]
        public partial class OpHauptsatzSet : EntitySet<OpHauptsatzItem>
        {
            
            public OpHauptsatzSet() : 
                    base()
            {
            }
            
            /// <summary>
            /// Returns the type of the 'OpHauptsatz' items the instance consists of (Source-View-Entity: 'HI_OpHauptsatz').
            /// </summary>
            public override System.Type EntityType
            {
                get
                {
                    // Items of this set are OpHauptsatzItem.
                    return typeof(OpHauptsatzItem);
                }
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpHauptsatzSet' containing the 'OpHauptsatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpHauptsatz').
            /// </summary>
            public static OpHauptsatzSet Fetch(IEntityAdapter adapter, short mandant)
            {
                // Defaults uncommittedSnapshot to false.
                return OpHauptsatzSet.Fetch(adapter, mandant, false);
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpHauptsatzSet' containing the 'OpHauptsatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpHauptsatz').
            /// </summary>
            public static OpHauptsatzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                // Set before the filter so the snapshot mode travels with the same parameter list
                // to the adapter.
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // The only filter is the client number, so every header of that Mandant is loaded.
                parameters.AddClauseParameter("Mandant", mandant);
                return OpHauptsatzSet.Fetch(adapter, parameters);
            }

            /// <summary>
            /// Fetches an instance of type 'OpHauptsatzSet' containing the 'OpHauptsatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpHauptsatz').
            /// </summary>
            public static OpHauptsatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
            {
                // All overloads funnel into this one, which hands the filters straight to the
                // adapter.
                return adapter.Fetch<OpHauptsatzSet>(parameters);
            }
            
            /// <summary>
            /// Returns an "OpHauptsatz" item of this 'OpHauptsatzSet'-instance.
            /// </summary>
            public OpHauptsatzItem FindItem(string ktoKo, string opNr, short mandant)
            {
                // All three natural-key fields must match: KtoKo, OpNr and Mandant.
                PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
                predicateProperties.AddEquals("KtoKo", ktoKo);
                predicateProperties.AddEquals("OpNr", opNr);
                predicateProperties.AddEquals("Mandant", mandant);
                // Searches only the items already loaded in this set, not the data source; with
                // duplicates the first match is returned.
                return this.FindFirst(predicateProperties);
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpHauptsatzSet' containing the 'OpHauptsatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpHauptsatz').
            /// </summary>
            public static OpHauptsatzSet Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // Filters on the Adresse column together with Mandant; both conditions are added
                // to one parameter list.
                parameters.AddClauseParameter("Adresse", adresse);
                parameters.AddClauseParameter("Mandant", mandant);
                return OpHauptsatzSet.Fetch(adapter, parameters);
            }
        }

        /// <summary>
        /// ENTITY ITEM CLASS - OFFENE POSTEN (OpNebensatzItem, HI_OpNebensatz)<br/>
        /// Primary-Key-Fields: ID
        /// </summary>
        [System.Serializable()]
        public partial class OpNebensatzItem : EntityItem
        {
            
            /// <summary>
            /// Name of the data column that contains "ID" field values within this entity type instance: 'ID'.
            /// </summary>
            public const string IDFieldID = "ID";
            
            /// <summary>
            /// Name of the data column that contains "Tan" field values within this entity type instance: 'Tan'.
            /// </summary>
            public const string TanFieldID = "Tan";
            
            /// <summary>
            /// Name of the data column that contains "Periode" field values within this entity type instance: 'Periode'.
            /// </summary>
            public const string PeriodeFieldID = "Periode";
            
            /// <summary>
            /// Name of the data column that contains "KtoKo" field values within this entity type instance: 'KtoKo'.
            /// </summary>
            public const string KtoKoFieldID = "KtoKo";
            
            /// <summary>
            /// Name of the data column that contains "OpNr" field values within this entity type instance: 'OpNr'.
            /// </summary>
            public const string OpNrFieldID = "OpNr";
            
            /// <summary>
            /// Name of the data column that contains "Mandant" field values within this entity type instance: 'Mandant'.
            /// </summary>
            public const string MandantFieldID = "Mandant";
            
            /// <summary>
            /// Name of the data column that contains "Buchungsdatum" field values within this entity type instance: 'Buchungsdatum'.
            /// </summary>
            public const string BuchungsdatumFieldID = "Buchungsdatum";
            
            /// <summary>
            /// Name of the data column that contains "Belegdatum" field values within this entity type instance: 'Belegdatum'.
            /// </summary>
            public const string BelegdatumFieldID = "Belegdatum";
            
            /// <summary>
            /// Name of the data column that contains "Rechnung" field values within this entity type instance: 'Rechnung'.
            /// </summary>
            public const string RechnungFieldID = "Rechnung";
            
            /// <summary>
            /// Name of the data column that contains "RechnungNichtSkontierfaehig" field values within this entity type instance: 'RechnungNichtSkontierfaehig'.
            /// </summary>
            public const string RechnungNichtSkontierfaehigFieldID = "RechnungNichtSkontierfaehig";
            
            /// <summary>
            /// Name of the data column that contains "Zahlung" field values within this entity type instance: 'Zahlung'.
            /// </summary>
            public const string ZahlungFieldID = "Zahlung";
            
            /// <summary>
            /// Name of the data column that contains "Skonto" field values within this entity type instance: 'Skonto'.
            /// </summary>
            public const string SkontoFieldID = "Skonto";
            
            /// <summary>
            /// Name of the data column that contains "Provision" field values within this entity type instance: 'Provision'.
            /// </summary>
            public const string ProvisionFieldID = "Provision";
            
            /// <summary>
            /// Name of the data column that contains "RechnungEw" field values within this entity type instance: 'RechnungEw'.
            /// </summary>
            public const string RechnungEwFieldID = "RechnungEw";
            
            /// <summary>
            /// Name of the data column that contains "ZahlungEw" field values within this entity type instance: 'ZahlungEw'.
            /// </summary>
            public const string ZahlungEwFieldID = "ZahlungEw";
            
            /// <summary>
            /// Name of the data column that contains "KursdiffEw" field values within this entity type instance: 'KursdiffEw'.
            /// </summary>
            public const string KursdiffEwFieldID = "KursdiffEw";
            
            /// <summary>
            /// Name of the data column that contains "IstZahlung" field values within this entity type instance: 'IstZahlung'.
            /// </summary>
            public const string IstZahlungFieldID = "IstZahlung";
            
            /// <summary>
            /// Name of the data column that contains "IstAnzahlung" field values within this entity type instance: 'IstAnzahlung'.
            /// </summary>
            public const string IstAnzahlungFieldID = "IstAnzahlung";
            
            /// <summary>
            /// Name of the data column that contains "Steuercode" field values within this entity type instance: 'Steuercode'.
            /// </summary>
            public const string SteuercodeFieldID = "Steuercode";
            
            /// <summary>
            /// Name of the data column that contains "Timestamp" field values within this entity type instance: 'Timestamp'.
            /// </summary>
            public const string TimestampFieldID = "Timestamp";

            public OpNebensatzItem()
            {
            }
            
            public OpNebensatzItem(OpNebensatzItem source)
            {
                // Copies the field values of source into this new instance via Clone.
                this.Clone(source);
            }
            
            /// <summary>
            /// Primary-Key (System.Int32): Table = 'OpNebensatz', Column = 'ID', Type = integer(4).
            /// </summary>
            public int ID
            {
                get
                {
                    return this.GetInt32(OpNebensatzItem.IDFieldID);
                }
                set
                {
                    this[OpNebensatzItem.IDFieldID] = value;;
                }
            }
            
            /// <summary>
            /// Natural-Key (System.Nullable(Of System.Int32)): Table = 'OpNebensatz', Column = 'Tan'.
            /// </summary>
            public System.Nullable<int> Tan
            {
                get
                {
                    // Nullable accessor; TanValue below reads the same column as a plain int.
                    return this.GetNullableInt32(OpNebensatzItem.TanFieldID);
                }
                set
                {
                    this[OpNebensatzItem.TanFieldID] = value;
                }
            }
            
            /// <summary>
            /// Natural-Key (System.Int32) - Expression: 'Tan'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public int TanValue
            {
                get
                {
                    // Non-nullable reading of the same Tan column; hidden from data binding and
                    // the property grid.
                    return this.GetInt32(OpNebensatzItem.TanFieldID);
                }
            }
            
            /// <summary>
            /// Natural-Key (System.Nullable(Of System.Int32)): Table = 'OpNebensatz', Column = 'Periode', Type = integer(4).
            /// </summary>
            public System.Nullable<int> Periode
            {
                get
                {
                    return this.GetNullableInt32(OpNebensatzItem.PeriodeFieldID);
                }
                set
                {
                    this[OpNebensatzItem.PeriodeFieldID] = value;
                }
            }
            
            /// <summary>
            /// Natural-Key (System.Int32) - Expression: 'Periode'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public int PeriodeValue
            {
                get
                {
                    return this.GetInt32(OpNebensatzItem.PeriodeFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.String): Table = 'OpNebensatz', Column = 'KtoKo', Type = char(8).
            /// </summary>
            public string KtoKo
            {
                get
                {
                    // Nullable string accessor; KtoKoValue reads the same column through
                    // GetString.
                    return this.GetNullableString(OpNebensatzItem.KtoKoFieldID);
                }
                set
                {
                    this[OpNebensatzItem.KtoKoFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.String) - Expression: 'KtoKo'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string KtoKoValue
            {
                get
                {
                    return this.GetString(OpNebensatzItem.KtoKoFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.String): Table = 'OpNebensatz', Column = 'OpNr', Type = char(9).
            /// </summary>
            public string OpNr
            {
                get
                {
                    return this.GetNullableString(OpNebensatzItem.OpNrFieldID);
                }
                set
                {
                    this[OpNebensatzItem.OpNrFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.String) - Expression: 'OpNr'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string OpNrValue
            {
                get
                {
                    return this.GetString(OpNebensatzItem.OpNrFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Int16)): Table = 'OpNebensatz', Column = 'Mandant', Type = smallint(2).
            /// </summary>
            public System.Nullable<short> Mandant
            {
                get
                {
                    // Mandant is nullable on this item, unlike PackmittelItem, where it is a plain
                    // short key part.
                    return this.GetNullableInt16(OpNebensatzItem.MandantFieldID);
                }
                set
                {
                    this[OpNebensatzItem.MandantFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Int16) - Expression: 'Mandant'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public short MandantValue
            {
                get
                {
                    return this.GetInt16(OpNebensatzItem.MandantFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.DateTime)): Table = 'OpNebensatz', Column = 'Buchungsdatum', Type = date(4).
            /// </summary>
            public System.Nullable<System.DateTime> Buchungsdatum
            {
                get
                {
                    return this.GetNullableDateTime(OpNebensatzItem.BuchungsdatumFieldID);
                }
                set
                {
                    this[OpNebensatzItem.BuchungsdatumFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.DateTime) - Expression: 'Buchungsdatum'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public System.DateTime BuchungsdatumValue
            {
                get
                {
                    return this.GetDateTime(OpNebensatzItem.BuchungsdatumFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.DateTime)): Table = 'OpNebensatz', Column = 'Belegdatum', Type = date(4).
            /// </summary>
            public System.Nullable<System.DateTime> Belegdatum
            {
                get
                {
                    return this.GetNullableDateTime(OpNebensatzItem.BelegdatumFieldID);
                }
                set
                {
                    this[OpNebensatzItem.BelegdatumFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.DateTime) - Expression: 'Belegdatum'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public System.DateTime BelegdatumValue
            {
                get
                {
                    return this.GetDateTime(OpNebensatzItem.BelegdatumFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'Rechnung', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> Rechnung
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.RechnungFieldID);
                }
                set
                {
                    this[OpNebensatzItem.RechnungFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'Rechnung'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal RechnungValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.RechnungFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'RechnungNichtSkontierfaehig', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> RechnungNichtSkontierfaehig
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.RechnungNichtSkontierfaehigFieldID);
                }
                set
                {
                    this[OpNebensatzItem.RechnungNichtSkontierfaehigFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'RechnungNichtSkontierfaehig'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal RechnungNichtSkontierfaehigValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.RechnungNichtSkontierfaehigFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'Zahlung', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> Zahlung
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.ZahlungFieldID);
                }
                set
                {
                    this[OpNebensatzItem.ZahlungFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'Zahlung'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal ZahlungValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.ZahlungFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'Skonto', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> Skonto
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.SkontoFieldID);
                }
                set
                {
                    this[OpNebensatzItem.SkontoFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'Skonto'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal SkontoValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.SkontoFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'Provision', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> Provision
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.ProvisionFieldID);
                }
                set
                {
                    this[OpNebensatzItem.ProvisionFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'Provision'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal ProvisionValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.ProvisionFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'RechnungEw', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> RechnungEw
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.RechnungEwFieldID);
                }
                set
                {
                    this[OpNebensatzItem.RechnungEwFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'RechnungEw'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal RechnungEwValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.RechnungEwFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'ZahlungEw', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> ZahlungEw
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.ZahlungEwFieldID);
                }
                set
                {
                    this[OpNebensatzItem.ZahlungEwFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'ZahlungEw'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal ZahlungEwValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.ZahlungEwFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Decimal)): Table = 'OpNebensatz', Column = 'KursdiffEw', Type = decimal(18).
            /// </summary>
            public System.Nullable<decimal> KursdiffEw
            {
                get
                {
                    return this.GetNullableDecimal(OpNebensatzItem.KursdiffEwFieldID);
                }
                set
                {
                    this[OpNebensatzItem.KursdiffEwFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Decimal) - Expression: 'KursdiffEw'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public decimal KursdiffEwValue
            {
                get
                {
                    return this.GetDecimal(OpNebensatzItem.KursdiffEwFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Boolean): Table = 'OpNebensatz', Column = 'IstZahlung', Type = smallint(2).
            /// </summary>
            public bool IstZahlung
            {
                get
                {
                    // Any non-zero smallint reads as true, so a stored 1 and a stored -1 both give
                    // true; only 0 gives false.
                    return Convert.ToBoolean(this.GetInt16(OpNebensatzItem.IstZahlungFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        // True is written as -1, not 1, so a value read as true from a stored 1
                        // comes back as -1 once it is saved again.
                        this[OpNebensatzItem.IstZahlungFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[OpNebensatzItem.IstZahlungFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Boolean): Table = 'OpNebensatz', Column = 'IstAnzahlung', Type = smallint(2).
            /// </summary>
            public bool IstAnzahlung
            {
                get
                {
                    // Same mapping as IstZahlung: non-zero reads as true, and writes store -1 or
                    // 0.
                    return Convert.ToBoolean(this.GetInt16(OpNebensatzItem.IstAnzahlungFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[OpNebensatzItem.IstAnzahlungFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[OpNebensatzItem.IstAnzahlungFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Nullable(Of System.Int16)): Table = 'OpNebensatz', Column = 'Steuercode', Type = smallint(2).
            /// </summary>
            public System.Nullable<short> Steuercode
            {
                get
                {
                    return this.GetNullableInt16(OpNebensatzItem.SteuercodeFieldID);
                }
                set
                {
                    this[OpNebensatzItem.SteuercodeFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Int16) - Expression: 'Steuercode'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public short SteuercodeValue
            {
                get
                {
                    return this.GetInt16(OpNebensatzItem.SteuercodeFieldID);
                }
            }
            
            /// <summary>
            /// Field for natural-key (System.Byte[]): Table = 'OpNebensatz', Column = 'Timestamp', Type = timestamp(8).
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public byte[] Timestamp
            {
                get
                {
                    // Row-version bytes; hidden from data binding so it is carried along but not
                    // shown.
                    return this.GetBytes(OpNebensatzItem.TimestampFieldID);
                }
                set
                {
                    this[OpNebensatzItem.TimestampFieldID] = value;
                }
            }

            /// <summary>
            /// Returns the type of the 'OpNebensatz' items the instance consists of (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public override System.Type EntityType
            {
                get
                {
                    // Used by the data layer to know which item type this is.
                    return typeof(OpNebensatzItem);
                }
            }
            
            /// <summary>
            /// Creates an instance of type 'OpNebensatzItem' (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzItem Create(IEntityAdapter adapter)
            {
                // Create is the one path here that attaches the adapter; the plain constructors
                // leave Adapter unset.
                return new OpNebensatzItem() {Adapter=adapter};
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpNebensatzItem' related to 'OpNebensatz'-table (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzItem Fetch(IEntityAdapter adapter, int iD)
            {
                // Defaults uncommittedSnapshot to false.
                return OpNebensatzItem.Fetch(adapter, iD, false);
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpNebensatzItem' related to 'OpNebensatz'-table (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // Uses the field-name constant so the filter column stays tied to the ID property.
                parameters.AddClauseParameter(IDFieldID, iD);
                return OpNebensatzItem.Fetch(adapter, parameters);
            }

            /// <summary>
            /// Fetches an instance of type 'OpNebensatzItem' related to 'OpNebensatz'-table (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
            {
                // All single-item fetches end here; the adapter decides what a missing key yields.
                return adapter.Fetch<OpNebensatzItem>(parameters);
            }
            
            /// <summary>
            /// Deletes data of an instance of type 'OpNebensatzItem' related to 'OpNebensatz'-table.
            /// (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static bool Delete(IEntityAdapter adapter, int iD)
            {
                // Only the primary key is set on this bare instance, so the delete is addressed by
                // ID alone; no other field and no adapter is set on it.
                OpNebensatzItem instance = new OpNebensatzItem();
                instance.ID = iD;
                // The outcome comes back as a bool taken from IsSucceeded, so the caller gets
                // false rather than the detailed result when the delete does not succeed.
                return adapter.TryDelete(instance).IsSucceeded;
            }

            /// <summary>
            /// Nothing is passed on to child entities for this type.
            /// </summary>
            protected override void UpdateConstrainedData(IEntityItem childEntity)
            {
            }
        }
        
        /// <summary>
        /// ENTITY SET CLASS - OFFENE POSTEN (OpNebensatzSet, HI_OpNebensatz)
        /// </summary>
        [System.Serializable()]
        public partial class OpNebensatzSet : EntitySet<OpNebensatzItem>
        {
            
            public OpNebensatzSet() : 
                    base()
            {
            }
            
            /// <summary>
            /// Returns the type of the 'OpNebensatz' items the instance consists of (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public override System.Type EntityType
            {
                get
                {
                    return typeof(OpNebensatzItem);
                }
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpNebensatzSet' containing the 'OpNebensatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzSet Fetch(IEntityAdapter adapter, short mandant)
            {
                // Defaults uncommittedSnapshot to false.
                return OpNebensatzSet.Fetch(adapter, mandant, false);
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpNebensatzSet' containing the 'OpNebensatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // Loads every sub-posting of the given Mandant.
                parameters.AddClauseParameter("Mandant", mandant);
                return OpNebensatzSet.Fetch(adapter, parameters);
            }

            /// <summary>
            /// Fetches an instance of type 'OpNebensatzSet' containing the 'OpNebensatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
            {
                // All set overloads funnel into this one.
                return adapter.Fetch<OpNebensatzSet>(parameters);
            }
            
            /// <summary>
            /// Returns an "OpNebensatz" item of this 'OpNebensatzSet'-instance.
            /// </summary>
            public OpNebensatzItem FindItem(int iD)
            {
                // Looks only in the loaded items; the literal "ID" must stay equal to
                // OpNebensatzItem.IDFieldID for the match to work.
                return this.FindFirst("ID", iD);
            }
            
            /// <summary>
            /// Fetches an instance of type 'OpNebensatzSet' containing the 'OpNebensatz' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_OpNebensatz').
            /// </summary>
            public static OpNebensatzSet Fetch(IEntityAdapter adapter, string ktoKo, string opNr, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // KtoKo, OpNr and Mandant together select the sub-postings that belong to one open
                // item.
                parameters.AddClauseParameter("KtoKo", ktoKo);
                parameters.AddClauseParameter("OpNr", opNr);
                parameters.AddClauseParameter("Mandant", mandant);
                return OpNebensatzSet.Fetch(adapter, parameters);
            }
        }

        /// <summary>
        /// ENTITY ITEM CLASS - PACKMITTEL (PackmittelItem, HI_Packmittel)<br/>
        /// Primary-Key-Fields: ID;Mandant
        /// </summary>
        [System.Serializable()]
        public partial class PackmittelItem : EntityItem
        {
            
            /// <summary>
            /// Name of the data column that contains "ID" field values within this entity type instance: 'ID'.
            /// </summary>
            public const string IDFieldID = "ID";
            
            /// <summary>
            /// Name of the data column that contains "Mandant" field values within this entity type instance: 'Mandant'.
            /// </summary>
            public const string MandantFieldID = "Mandant";
            
            /// <summary>
            /// Name of the data column that contains "SourceId" field values within this entity type instance: 'SourceId'.
            /// </summary>
            public const string SourceIdFieldID = "SourceId";
            
            /// <summary>
            /// Name of the data column that contains "ParentId" field values within this entity type instance: 'ParentId'.
            /// </summary>
            public const string ParentIdFieldID = "ParentId";
            
            /// <summary>
            /// Name of the data column that contains "Artikelnummer" field values within this entity type instance: 'Artikelnummer'.
            /// </summary>
            public const string ArtikelnummerFieldID = "Artikelnummer";
            
            /// <summary>
            /// Name of the data column that contains "Kto" field values within this entity type instance: 'Kto'.
            /// </summary>
            public const string KtoFieldID = "Kto";
            
            /// <summary>
            /// Name of the data column that contains "Reihenfolge" field values within this entity type instance: 'Reihenfolge'.
            /// </summary>
            public const string ReihenfolgeFieldID = "Reihenfolge";
            
            /// <summary>
            /// Name of the data column that contains "ArtikelnummerPackmittel" field values within this entity type instance: 'ArtikelnummerPackmittel'.
            /// </summary>
            public const string ArtikelnummerPackmittelFieldID = "ArtikelnummerPackmittel";
            
            /// <summary>
            /// Name of the data column that contains "Matchcode" field values within this entity type instance: 'Matchcode'.
            /// </summary>
            public const string MatchcodeFieldID = "Matchcode";
            
            /// <summary>
            /// Name of the data column that contains "Bezeichnung1" field values within this entity type instance: 'Bezeichnung1'.
            /// </summary>
            public const string Bezeichnung1FieldID = "Bezeichnung1";
            
            /// <summary>
            /// Name of the data column that contains "Bezeichnung2" field values within this entity type instance: 'Bezeichnung2'.
            /// </summary>
            public const string Bezeichnung2FieldID = "Bezeichnung2";
            
            /// <summary>
            /// Name of the data column that contains "Fuellmenge" field values within this entity type instance: 'Fuellmenge'.
            /// </summary>
            public const string FuellmengeFieldID = "Fuellmenge";
            
            /// <summary>
            /// Name of the data column that contains "MengeArt" field values within this entity type instance: 'MengeArt'.
            /// </summary>
            public const string MengeArtFieldID = "MengeArt";
            
            /// <summary>
            /// Name of the data column that contains "Anzahl" field values within this entity type instance: 'Anzahl'.
            /// </summary>
            public const string AnzahlFieldID = "Anzahl";
            
            /// <summary>
            /// Name of the data column that contains "DruckAnhaenger" field values within this entity type instance: 'DruckAnhaenger'.
            /// </summary>
            public const string DruckAnhaengerFieldID = "DruckAnhaenger";
            
            /// <summary>
            /// Name of the data column that contains "LabelReport" field values within this entity type instance: 'LabelReport'.
            /// </summary>
            public const string LabelReportFieldID = "LabelReport";
            
            /// <summary>
            /// Name of the data column that contains "MengenberechnungArt" field values within this entity type instance: 'MengenberechnungArt'.
            /// </summary>
            public const string MengenberechnungArtFieldID = "MengenberechnungArt";
            
            /// <summary>
            /// Name of the data column that contains "Stapelfaktor" field values within this entity type instance: 'Stapelfaktor'.
            /// </summary>
            public const string StapelfaktorFieldID = "Stapelfaktor";
            
            /// <summary>
            /// Name of the data column that contains "Labelkennung" field values within this entity type instance: 'Labelkennung'.
            /// </summary>
            public const string LabelkennungFieldID = "Labelkennung";
            
            /// <summary>
            /// Name of the data column that contains "Verpackungskennung" field values within this entity type instance: 'Verpackungskennung'.
            /// </summary>
            public const string VerpackungskennungFieldID = "Verpackungskennung";
            
            /// <summary>
            /// Name of the data column that contains "Eigentumskennung" field values within this entity type instance: 'Eigentumskennung'.
            /// </summary>
            public const string EigentumskennungFieldID = "Eigentumskennung";
            
            /// <summary>
            /// Name of the data column that contains "Packmittelsatz" field values within this entity type instance: 'Packmittelsatz'.
            /// </summary>
            public const string PackmittelsatzFieldID = "Packmittelsatz";
            
            /// <summary>
            /// Name of the data column that contains "ImBelegEinfuegen" field values within this entity type instance: 'ImBelegEinfuegen'.
            /// </summary>
            public const string ImBelegEinfuegenFieldID = "ImBelegEinfuegen";
            
            /// <summary>
            /// Name of the data column that contains "MehrmengeErlaubt" field values within this entity type instance: 'MehrmengeErlaubt'.
            /// </summary>
            public const string MehrmengeErlaubtFieldID = "MehrmengeErlaubt";
            
            /// <summary>
            /// Name of the data column that contains "MindermengeErlaubt" field values within this entity type instance: 'MindermengeErlaubt'.
            /// </summary>
            public const string MindermengeErlaubtFieldID = "MindermengeErlaubt";
            
            /// <summary>
            /// Name of the data column that contains "LaengeMM" field values within this entity type instance: 'LaengeMM'.
            /// </summary>
            public const string LaengeMMFieldID = "LaengeMM";
            
            /// <summary>
            /// Name of the data column that contains "BreiteMM" field values within this entity type instance: 'BreiteMM'.
            /// </summary>
            public const string BreiteMMFieldID = "BreiteMM";
            
            /// <summary>
            /// Name of the data column that contains "HoeheMM" field values within this entity type instance: 'HoeheMM'.
            /// </summary>
            public const string HoeheMMFieldID = "HoeheMM";
            
            /// <summary>
            /// Name of the data column that contains "Aktiv" field values within this entity type instance: 'Aktiv'.
            /// </summary>
            public const string AktivFieldID = "Aktiv";
            
            /// <summary>
            /// Name of the data column that contains "Timestamp" field values within this entity type instance: 'Timestamp'.
            /// </summary>
            public const string TimestampFieldID = "Timestamp";

            public PackmittelItem()
            {
            }
            
            /// <summary>
            /// Sets the whole primary key, ID and Mandant; Create and Delete both go through this
            /// constructor.
            /// </summary>
            public PackmittelItem(int iD, short mandant)
            {
                // ID is assigned before Mandant; both are needed for the two-part key.
                this.ID = iD;
                this.Mandant = mandant;
            }
            
            public PackmittelItem(PackmittelItem source)
            {
                // Copies the field values of source into this new instance via Clone.
                this.Clone(source);
            }
            
            /// <summary>
            /// Primary-Key (System.Int32): Table = 'HI_Packmittel', Column = 'ID', Type = INTEGER(4).
            /// </summary>
            public int ID
            {
                get
                {
                    return this.GetInt32(PackmittelItem.IDFieldID);
                }
                set
                {
                    this[PackmittelItem.IDFieldID] = value;;
                }
            }
            
            /// <summary>
            /// Primary-Key (System.Int16): Table = 'HI_Packmittel', Column = 'Mandant', Type = SMALLINT(2).
            /// </summary>
            public short Mandant
            {
                get
                {
                    // Mandant is part of the primary key here and is a plain short, not nullable.
                    return this.GetInt16(PackmittelItem.MandantFieldID);
                }
                set
                {
                    this[PackmittelItem.MandantFieldID] = value;;
                }
            }
            
            /// <summary>
            /// Field (System.Int32): Table = 'HI_Packmittel', Column = 'SourceId', Type = INTEGER(4).
            /// </summary>
            public int SourceId
            {
                get
                {
                    return this.GetInt32(PackmittelItem.SourceIdFieldID);
                }
                set
                {
                    this[PackmittelItem.SourceIdFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int32): Table = 'HI_Packmittel', Column = 'ParentId', Type = INTEGER(4).
            /// </summary>
            public int ParentId
            {
                get
                {
                    return this.GetInt32(PackmittelItem.ParentIdFieldID);
                }
                set
                {
                    this[PackmittelItem.ParentIdFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Artikelnummer', Type = CHAR(32).
            /// </summary>
            public string Artikelnummer
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.ArtikelnummerFieldID);
                }
                set
                {
                    this[PackmittelItem.ArtikelnummerFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Artikelnummer'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string ArtikelnummerValue
            {
                get
                {
                    return this.GetString(PackmittelItem.ArtikelnummerFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Kto', Type = CHAR(8).
            /// </summary>
            public string Kto
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.KtoFieldID);
                }
                set
                {
                    this[PackmittelItem.KtoFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Kto'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string KtoValue
            {
                get
                {
                    return this.GetString(PackmittelItem.KtoFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.Int16): Table = 'HI_Packmittel', Column = 'Reihenfolge', Type = SMALLINT(2).
            /// </summary>
            public short Reihenfolge
            {
                get
                {
                    return this.GetInt16(PackmittelItem.ReihenfolgeFieldID);
                }
                set
                {
                    this[PackmittelItem.ReihenfolgeFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'ArtikelnummerPackmittel', Type = CHAR(32).
            /// </summary>
            public string ArtikelnummerPackmittel
            {
                get
                {
                    // Read through GetString, not GetNullableString, and there is no separate
                    // Value twin for this column.
                    return this.GetString(PackmittelItem.ArtikelnummerPackmittelFieldID);
                }
                set
                {
                    this[PackmittelItem.ArtikelnummerPackmittelFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Matchcode', Type = CHAR(14).
            /// </summary>
            public string Matchcode
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.MatchcodeFieldID);
                }
                set
                {
                    this[PackmittelItem.MatchcodeFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Matchcode'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string MatchcodeValue
            {
                get
                {
                    return this.GetString(PackmittelItem.MatchcodeFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Bezeichnung1', Type = VARCHAR(45).
            /// </summary>
            public string Bezeichnung1
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.Bezeichnung1FieldID);
                }
                set
                {
                    this[PackmittelItem.Bezeichnung1FieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Bezeichnung1'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string Bezeichnung1Value
            {
                get
                {
                    return this.GetString(PackmittelItem.Bezeichnung1FieldID);
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Bezeichnung2', Type = VARCHAR(45).
            /// </summary>
            public string Bezeichnung2
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.Bezeichnung2FieldID);
                }
                set
                {
                    this[PackmittelItem.Bezeichnung2FieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Bezeichnung2'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string Bezeichnung2Value
            {
                get
                {
                    return this.GetString(PackmittelItem.Bezeichnung2FieldID);
                }
            }
            
            /// <summary>
            /// Field (System.Decimal): Table = 'HI_Packmittel', Column = 'Fuellmenge', Type = DECIMAL(16).
            /// </summary>
            public decimal Fuellmenge
            {
                get
                {
                    return this.GetDecimal(PackmittelItem.FuellmengeFieldID);
                }
                set
                {
                    this[PackmittelItem.FuellmengeFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int16): Table = 'HI_Packmittel', Column = 'MengeArt', Type = INTEGER(2).
            /// </summary>
            public short MengeArt
            {
                get
                {
                    return this.GetInt16(PackmittelItem.MengeArtFieldID);
                }
                set
                {
                    this[PackmittelItem.MengeArtFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int16): Table = 'HI_Packmittel', Column = 'Anzahl', Type = INTEGER(2).
            /// </summary>
            public short Anzahl
            {
                get
                {
                    return this.GetInt16(PackmittelItem.AnzahlFieldID);
                }
                set
                {
                    this[PackmittelItem.AnzahlFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'DruckAnhaenger', Type = SMALLINT(2).
            /// </summary>
            public bool DruckAnhaenger
            {
                get
                {
                    // Any non-zero smallint reads as true; the setter below writes -1 for true and
                    // 0 for false, so a stored 1 turns into -1 on the next write.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.DruckAnhaengerFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        // True is stored as -1, matching the other smallint flags of this item.
                        this[PackmittelItem.DruckAnhaengerFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.DruckAnhaengerFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'LabelReport', Type = CHAR(8).
            /// </summary>
            public string LabelReport
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.LabelReportFieldID);
                }
                set
                {
                    this[PackmittelItem.LabelReportFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'LabelReport'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string LabelReportValue
            {
                get
                {
                    return this.GetString(PackmittelItem.LabelReportFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.Int16): Table = 'HI_Packmittel', Column = 'MengenberechnungArt', Type = SMALLINT(2).
            /// </summary>
            public short MengenberechnungArt
            {
                get
                {
                    return this.GetInt16(PackmittelItem.MengenberechnungArtFieldID);
                }
                set
                {
                    this[PackmittelItem.MengenberechnungArtFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int16): Table = 'HI_Packmittel', Column = 'Stapelfaktor', Type = INTEGER(2).
            /// </summary>
            public short Stapelfaktor
            {
                get
                {
                    return this.GetInt16(PackmittelItem.StapelfaktorFieldID);
                }
                set
                {
                    this[PackmittelItem.StapelfaktorFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Labelkennung', Type = CHAR(8).
            /// </summary>
            public string Labelkennung
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.LabelkennungFieldID);
                }
                set
                {
                    this[PackmittelItem.LabelkennungFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Labelkennung'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string LabelkennungValue
            {
                get
                {
                    return this.GetString(PackmittelItem.LabelkennungFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Verpackungskennung', Type = CHAR(80).
            /// </summary>
            public string Verpackungskennung
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.VerpackungskennungFieldID);
                }
                set
                {
                    this[PackmittelItem.VerpackungskennungFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Verpackungskennung'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string VerpackungskennungValue
            {
                get
                {
                    return this.GetString(PackmittelItem.VerpackungskennungFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.String): Table = 'HI_Packmittel', Column = 'Eigentumskennung', Type = CHAR(80).
            /// </summary>
            public string Eigentumskennung
            {
                get
                {
                    return this.GetNullableString(PackmittelItem.EigentumskennungFieldID);
                }
                set
                {
                    this[PackmittelItem.EigentumskennungFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.String) - Expression: 'Eigentumskennung'.
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public string EigentumskennungValue
            {
                get
                {
                    return this.GetString(PackmittelItem.EigentumskennungFieldID);
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'Packmittelsatz', Type = SMALLINT(2).
            /// </summary>
            public bool Packmittelsatz
            {
                get
                {
                    // Non-zero reads as true; writes store -1 for true and 0 for false.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.PackmittelsatzFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[PackmittelItem.PackmittelsatzFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.PackmittelsatzFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'ImBelegEinfuegen', Type = SMALLINT(2).
            /// </summary>
            public bool ImBelegEinfuegen
            {
                get
                {
                    // Non-zero reads as true; writes store -1 for true and 0 for false.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.ImBelegEinfuegenFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[PackmittelItem.ImBelegEinfuegenFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.ImBelegEinfuegenFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'MehrmengeErlaubt', Type = SMALLINT(2).
            /// </summary>
            public bool MehrmengeErlaubt
            {
                get
                {
                    // Non-zero reads as true; writes store -1 for true and 0 for false.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.MehrmengeErlaubtFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[PackmittelItem.MehrmengeErlaubtFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.MehrmengeErlaubtFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'MindermengeErlaubt', Type = SMALLINT(2).
            /// </summary>
            public bool MindermengeErlaubt
            {
                get
                {
                    // Non-zero reads as true; writes store -1 for true and 0 for false.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.MindermengeErlaubtFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[PackmittelItem.MindermengeErlaubtFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.MindermengeErlaubtFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.Int32): Table = 'HI_Packmittel', Column = 'LaengeMM', Type = INTEGER(4).
            /// </summary>
            public int LaengeMM
            {
                get
                {
                    return this.GetInt32(PackmittelItem.LaengeMMFieldID);
                }
                set
                {
                    this[PackmittelItem.LaengeMMFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int32): Table = 'HI_Packmittel', Column = 'BreiteMM', Type = INTEGER(4).
            /// </summary>
            public int BreiteMM
            {
                get
                {
                    return this.GetInt32(PackmittelItem.BreiteMMFieldID);
                }
                set
                {
                    this[PackmittelItem.BreiteMMFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Int32): Table = 'HI_Packmittel', Column = 'HoeheMM', Type = INTEGER(4).
            /// </summary>
            public int HoeheMM
            {
                get
                {
                    return this.GetInt32(PackmittelItem.HoeheMMFieldID);
                }
                set
                {
                    this[PackmittelItem.HoeheMMFieldID] = value;
                }
            }
            
            /// <summary>
            /// Field (System.Boolean): Table = 'HI_Packmittel', Column = 'Aktiv', Type = SMALLINT(2).
            /// </summary>
            public bool Aktiv
            {
                get
                {
                    // Non-zero reads as true; writes store -1 for true and 0 for false.
                    return Convert.ToBoolean(this.GetInt16(PackmittelItem.AktivFieldID));
                }
                set
                {
                    if (value == true)
                    {
                        this[PackmittelItem.AktivFieldID] = ((short)(-1));
                    }
                    else
                    {
                        this[PackmittelItem.AktivFieldID] = ((short)(0));
                    }
                }
            }
            
            /// <summary>
            /// Field (System.Byte[]): Table = 'HI_Packmittel', Column = 'Timestamp', Type = TIMESTAMP(8).
            /// </summary>
            [HiddenForDataBinding()]
            [System.ComponentModel.Browsable(false)]
            public byte[] Timestamp
            {
                get
                {
                    // Row-version bytes; hidden from data binding so it is carried along but not
                    // shown.
                    return this.GetBytes(PackmittelItem.TimestampFieldID);
                }
                set
                {
                    this[PackmittelItem.TimestampFieldID] = value;
                }
            }

            /// <summary>
            /// Returns the type of the 'Packmittel' items the instance consists of (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public override System.Type EntityType
            {
                get
                {
                    // Used by the data layer to know which item type this is.
                    return typeof(PackmittelItem);
                }
            }
            
            /// <summary>
            /// Creates an instance of type 'PackmittelItem' (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelItem Create(IEntityAdapter adapter, int iD, short mandant)
            {
                // Both key fields are set by the constructor before the adapter is attached, so a
                // new item always carries a complete ID and Mandant key.
                return new PackmittelItem(iD, mandant) {Adapter=adapter};
            }
            
            /// <summary>
            /// Fetches an instance of type 'PackmittelItem' related to 'Packmittel'-table (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelItem Fetch(IEntityAdapter adapter, int iD, short mandant)
            {
                // Defaults uncommittedSnapshot to false.
                return PackmittelItem.Fetch(adapter, iD, mandant, false);
            }
            
            /// <summary>
            /// Fetches an instance of type 'PackmittelItem' related to 'Packmittel'-table (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelItem Fetch(IEntityAdapter adapter, int iD, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // Both parts of the primary key are used, through the field-name constants.
                parameters.AddClauseParameter(IDFieldID, iD);
                parameters.AddClauseParameter(MandantFieldID, mandant);
                return PackmittelItem.Fetch(adapter, parameters);
            }

            /// <summary>
            /// Fetches an instance of type 'PackmittelItem' related to 'Packmittel'-table (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
            {
                // All single-item fetches end here.
                return adapter.Fetch<PackmittelItem>(parameters);
            }
            
            /// <summary>
            /// Deletes data of an instance of type 'PackmittelItem' related to 'Packmittel'-table.
            /// (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static bool Delete(IEntityAdapter adapter, int iD, short mandant)
            {
                // The two-key constructor fills ID and Mandant, the full primary key; both must
                // match for the row to be addressed.
                PackmittelItem instance = new PackmittelItem(iD, mandant);
                // Failure is reported only as false through IsSucceeded; the detailed result is
                // dropped.
                return adapter.TryDelete(instance).IsSucceeded;
            }

            /// <summary>
            /// Nothing is passed on to child entities for this type.
            /// </summary>
            protected override void UpdateConstrainedData(IEntityItem childEntity)
            {
            }
        }
        
        /// <summary>
        /// ENTITY SET CLASS - PACKMITTEL (PackmittelSet, HI_Packmittel)
        /// </summary>
        [System.Serializable()]
        public partial class PackmittelSet : EntitySet<PackmittelItem>
        {
            
            public PackmittelSet() : 
                    base()
            {
            }
            
            /// <summary>
            /// Returns the type of the 'Packmittel' items the instance consists of (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public override System.Type EntityType
            {
                get
                {
                    return typeof(PackmittelItem);
                }
            }
            
            /// <summary>
            /// Fetches an instance of type 'PackmittelSet' containing the 'Packmittel' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelSet Fetch(IEntityAdapter adapter, short mandant)
            {
                // Defaults uncommittedSnapshot to false.
                return PackmittelSet.Fetch(adapter, mandant, false);
            }
            
            /// <summary>
            /// Fetches an instance of type 'PackmittelSet' containing the 'Packmittel' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
            {
                QueryParameterList parameters = new QueryParameterList();
                parameters.UncommittedSnapshot = uncommittedSnapshot;
                // Loads every packaging item of the given Mandant.
                parameters.AddClauseParameter("Mandant", mandant);
                return PackmittelSet.Fetch(adapter, parameters);
            }

            /// <summary>
            /// Fetches an instance of type 'PackmittelSet' containing the 'Packmittel' items that meet the
            /// filter-constraints applied by the given parameters (Source-View-Entity: 'HI_Packmittel').
            /// </summary>
            public static PackmittelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
            {
                // All set overloads funnel into this one.
                return adapter.Fetch<PackmittelSet>(parameters);
            }
            
            /// <summary>
            /// Returns an "Packmittel" item of this 'PackmittelSet'-instance.
            /// </summary>
            public PackmittelItem FindItem(int iD, short mandant)
            {
                // Both key parts, ID and Mandant, must match; the search runs over the loaded
                // items only and returns the first hit.
                PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
                predicateProperties.AddEquals("ID", iD);
                predicateProperties.AddEquals("Mandant", mandant);
                // With duplicate keys in the loaded set, only the first matching item is returned.
                return this.FindFirst(predicateProperties);
            }
        }


    }
}
