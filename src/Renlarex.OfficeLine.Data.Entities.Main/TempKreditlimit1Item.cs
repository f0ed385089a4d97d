/*
 * Defines a serializable entity item that keeps every value in the base item under its FieldID
 * string. It reads through typed Get helpers and writes through the indexer. Five fields,
 * Matchcode, Kto, WKz, WKzKK and ConnID, make up the identity that the key constructor fills and
 * that Fetch and Delete pass to an IEntityAdapter. Each of the sixteen other fields except
 * Timestamp has a read/write nullable property plus a read-only ...Value twin over the same key.
 * Create, the Fetch chain and Delete follow the same flow, but here they carry only the five
 * identity values.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    
    /// <summary>
    /// TempKreditlimit1 data entity item class.
    /// </summary>
    [Serializable()]
    public class TempKreditlimit1Item : EntityItem
    {
        #region Fields

        /// <summary>
        /// Matchcode, Kto, WKz, WKzKK and ConnID are the identity. The key constructor, Create,
        /// both key Fetch overloads and Delete use exactly these five, in this order.
        /// </summary>
        public const string MatchcodeFieldID = "Matchcode";
        public const string KtoFieldID = "Kto";
        public const string WKzFieldID = "WKz";
        public const string WKzKKFieldID = "WKzKK";
        /// <summary>
        /// ConnID is the only identity field that is not a string. It is written as int and read
        /// with GetInt32.
        /// </summary>
        public const string ConnIDFieldID = "ConnID";
        /// <summary>
        /// From Adresse onward, fields are outside the identity. The key constructor, Fetch and
        /// Delete never set or send them.
        /// </summary>
        public const string AdresseFieldID = "Adresse";
        public const string MAdresseFieldID = "MAdresse";
        public const string KreditlimitFieldID = "Kreditlimit";
        public const string RechnungFieldID = "Rechnung";
        public const string ZahlungFieldID = "Zahlung";
        public const string RechnungKKFieldID = "RechnungKK";
        public const string ZahlungKKFieldID = "ZahlungKK";
        public const string EULandFieldID = "EULand";
        public const string GruppeFieldID = "Gruppe";
        public const string KtoArtFieldID = "KtoArt";
        /// <summary>
        /// Mandant is a plain optional field here, not part of the identity. Even so, it is the one
        /// clause the set's Fetch(adapter, mandant) sends.
        /// </summary>
        public const string MandantFieldID = "Mandant";
        public const string SaldoEWFieldID = "SaldoEW";
        public const string KreditlimitEWFieldID = "KreditlimitEW";
        public const string SaldoKKFieldID = "SaldoKK";
        public const string BesteuerungFieldID = "Besteuerung";
        public const string BetragWaWiFieldID = "BetragWaWi";
        public const string TimestampFieldID = "Timestamp";

        #region Properties

        /// <summary>
        /// Gets or sets the Matchcode.
        /// </summary>
        public string Matchcode
        {
            get
            {
                // The key strings are read with GetString, not GetNullableString, and have no
                // Value twins. The key constructor writes them through these setters.
                return GetString(MatchcodeFieldID);
            }
            set
            {
                this[MatchcodeFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Kto.
        /// </summary>
        public string Kto
        {
            get
            {
                // Kto, WKz and WKzKK each keep their own slot, and the key constructor sets them
                // in that order after Matchcode.
                return GetString(KtoFieldID);
            }
            set
            {
                this[KtoFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the WKz.
        /// </summary>
        public string WKz
        {
            get
            {
                return GetString(WKzFieldID);
            }
            set
            {
                this[WKzFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the WKzKK.
        /// </summary>
        public string WKzKK
        {
            get
            {
                return GetString(WKzKKFieldID);
            }
            set
            {
                this[WKzKKFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the ConnID.
        /// </summary>
        public int ConnID
        {
            get
            {
                // Both the key constructor and Fetch take ConnID as int, matching this GetInt32
                // read and the int setter.
                return GetInt32(ConnIDFieldID);
            }
            set
            {
                this[ConnIDFieldID] = value;
            }
        }

        /// <summary>
        /// Gets or sets the Adresse.
        /// </summary>
        public int? Adresse
        {
            get
            {
                // Adresse is the only int? field. Its setter accepts null, and AdresseValue reads
                // the same key through GetInt32 for callers that need a plain int.
                return GetNullableInt32(AdresseFieldID);
            }
            set
            {
                this[AdresseFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the AdresseValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public int AdresseValue
        {
            get
            {
                // The Value twins are read-only and carry Browsable(false) plus
                // HiddenForDataBinding. Designers, property grids and bindings therefore show each
                // optional field once, in its nullable form.
                return GetInt32(AdresseFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the MAdresse.
        /// </summary>
        public string MAdresse
        {
            get
            {
                // For the string fields MAdresse, EULand, Gruppe and KtoArt, both members are
                // typed string and only the getter differs. The nullable property uses
                // GetNullableString, and the Value twin uses GetString on the same key.
                return GetNullableString(MAdresseFieldID);
            }
            set
            {
                this[MAdresseFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the MAdresseValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string MAdresseValue
        {
            get
            {
                return GetString(MAdresseFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Kreditlimit.
        /// </summary>
        public decimal? Kreditlimit
        {
            get
            {
                // Each decimal field has one slot. The nullable property's setter is the only way
                // to write it, because the Value twin has no setter.
                return GetNullableDecimal(KreditlimitFieldID);
            }
            set
            {
                this[KreditlimitFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the KreditlimitValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal KreditlimitValue
        {
            get
            {
                return GetDecimal(KreditlimitFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Rechnung.
        /// </summary>
        public decimal? Rechnung
        {
            get
            {
                // Rechnung, Zahlung and their KK counterparts are separate stored slots. Nothing
                // in this class computes one from another or keeps them in step.
                return GetNullableDecimal(RechnungFieldID);
            }
            set
            {
                this[RechnungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the RechnungValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal RechnungValue
        {
            get
            {
                return GetDecimal(RechnungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Zahlung.
        /// </summary>
        public decimal? Zahlung
        {
            get
            {
                return GetNullableDecimal(ZahlungFieldID);
            }
            set
            {
                this[ZahlungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the ZahlungValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal ZahlungValue
        {
            get
            {
                return GetDecimal(ZahlungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the RechnungKK.
        /// </summary>
        public decimal? RechnungKK
        {
            get
            {
                return GetNullableDecimal(RechnungKKFieldID);
            }
            set
            {
                this[RechnungKKFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the RechnungKKValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal RechnungKKValue
        {
            get
            {
                return GetDecimal(RechnungKKFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the ZahlungKK.
        /// </summary>
        public decimal? ZahlungKK
        {
            get
            {
                return GetNullableDecimal(ZahlungKKFieldID);
            }
            set
            {
                this[ZahlungKKFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the ZahlungKKValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal ZahlungKKValue
        {
            get
            {
                return GetDecimal(ZahlungKKFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the EULand.
        /// </summary>
        public string EULand
        {
            get
            {
                // EULand, Gruppe and KtoArt are optional strings that are not part of the
                // identity, so Fetch and Delete ignore them.
                return GetNullableString(EULandFieldID);
            }
            set
            {
                this[EULandFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the EULandValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string EULandValue
        {
            get
            {
                return GetString(EULandFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Gruppe.
        /// </summary>
        public string Gruppe
        {
            get
            {
                return GetNullableString(GruppeFieldID);
            }
            set
            {
                this[GruppeFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the GruppeValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string GruppeValue
        {
            get
            {
                return GetString(GruppeFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the KtoArt.
        /// </summary>
        public string KtoArt
        {
            get
            {
                return GetNullableString(KtoArtFieldID);
            }
            set
            {
                this[KtoArtFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the KtoArtValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public string KtoArtValue
        {
            get
            {
                return GetString(KtoArtFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Mandant.
        /// </summary>
        public short? Mandant
        {
            get
            {
                // Unlike the key Mandant of TempKostenumsatzItem, which is a plain short, this
                // Mandant is short? and read with GetNullableInt16.
                return GetNullableInt16(MandantFieldID);
            }
            set
            {
                this[MandantFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the MandantValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short MandantValue
        {
            get
            {
                // This reads the same Mandant slot as the nullable property, through GetInt16.
                return GetInt16(MandantFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the SaldoEW.
        /// </summary>
        public decimal? SaldoEW
        {
            get
            {
                // SaldoEW, KreditlimitEW and SaldoKK are stored as written or fetched. None of the
                // getters derive them from Rechnung, Zahlung or Kreditlimit.
                return GetNullableDecimal(SaldoEWFieldID);
            }
            set
            {
                this[SaldoEWFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the SaldoEWValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal SaldoEWValue
        {
            get
            {
                return GetDecimal(SaldoEWFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the KreditlimitEW.
        /// </summary>
        public decimal? KreditlimitEW
        {
            get
            {
                return GetNullableDecimal(KreditlimitEWFieldID);
            }
            set
            {
                this[KreditlimitEWFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the KreditlimitEWValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal KreditlimitEWValue
        {
            get
            {
                return GetDecimal(KreditlimitEWFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the SaldoKK.
        /// </summary>
        public decimal? SaldoKK
        {
            get
            {
                return GetNullableDecimal(SaldoKKFieldID);
            }
            set
            {
                this[SaldoKKFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the SaldoKKValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal SaldoKKValue
        {
            get
            {
                return GetDecimal(SaldoKKFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Besteuerung.
        /// </summary>
        public short? Besteuerung
        {
            get
            {
                // Besteuerung is short? like Mandant, and BesteuerungValue reads the same key
                // through GetInt16.
                return GetNullableInt16(BesteuerungFieldID);
            }
            set
            {
                this[BesteuerungFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the BesteuerungValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public short BesteuerungValue
        {
            get
            {
                return GetInt16(BesteuerungFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the BetragWaWi.
        /// </summary>
        public decimal? BetragWaWi
        {
            get
            {
                // BetragWaWi is the last optional decimal and follows the same nullable-plus-Value
                // pattern as the others.
                return GetNullableDecimal(BetragWaWiFieldID);
            }
            set
            {
                this[BetragWaWiFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the BetragWaWiValue.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public decimal BetragWaWiValue
        {
            get
            {
                return GetDecimal(BetragWaWiFieldID);
            }
        }

        /// <summary>
        /// Gets or sets the Timestamp.
        /// </summary>
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            get
            {
                // Timestamp is a raw byte array. It is hidden from binding and browsing like the
                // Value twins, yet it keeps a setter.
                return GetBytes(TimestampFieldID);
            }
            set
            {
                this[TimestampFieldID] = value;
            }
        }

        /// <summary>
        /// Gets the EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // This returns the concrete item type. TempKreditlimit1Set.EntityType returns this
                // same type.
                return typeof(TempKreditlimit1Item);
            }
        }

        #endregion Properties

        #endregion Fields

        #region Methods

        #region Constructors

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKreditlimit1Item()
        {
        }

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKreditlimit1Item(string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // Only the five identity fields are assigned, so Mandant and all other optional fields
            // stay unset. For example, ("M", "K", "W", "W2", 7) yields ConnID 7 with Kreditlimit
            // and Mandant not assigned.
            this.Matchcode = matchcode;
            this.Kto = kto;
            this.WKz = wKz;
            this.WKzKK = wKzKK;
            this.ConnID = connID;
        }

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKreditlimit1Item(TempKreditlimit1Item source)
        {
            // The new item's values come from source through the base Clone, not from the key
            // constructor.
            Clone(source);
        }

        #endregion Constructors

        /// <summary>
        /// Create new TempKreditlimit1Item instance.
        /// </summary>
        public static TempKreditlimit1Item Create(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // Adapter is assigned by the object initializer after the five key values are set. The
            // item exists only in memory until the adapter is used elsewhere.
            return new TempKreditlimit1Item(matchcode, kto, wKz, wKzKK, connID) { Adapter = adapter };
        }

        /// <summary>
        /// Fetches an existing TempKreditlimit1Item instance.
        /// </summary>
        public static TempKreditlimit1Item Fetch(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // This defaults uncommittedSnapshot to false, so calling it equals calling the next
            // overload with the same five values and false.
            return Fetch(adapter, matchcode, kto, wKz, wKzKK, connID, false);
        }

        /// <summary>
        /// Fetches an existing TempKreditlimit1Item instance.
        /// </summary>
        public static TempKreditlimit1Item Fetch(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID, bool uncommittedSnapshot)
        {
            // Each key value becomes a clause parameter named by its FieldID. Mandant is not among
            // them, so this fetch does not filter by Mandant.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(MatchcodeFieldID, matchcode);
            parameters.AddClauseParameter(KtoFieldID, kto);
            parameters.AddClauseParameter(WKzFieldID, wKz);
            parameters.AddClauseParameter(WKzKKFieldID, wKzKK);
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            // This hands over to the parameter-list overload, the only Fetch overload here that
            // calls the adapter.
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing TempKreditlimit1Item instance.
        /// </summary>
        public static TempKreditlimit1Item Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every Fetch overload ends here. A caller can also pass its own QueryParameterList to
            // filter on non-key fields.
            return adapter.Fetch<TempKreditlimit1Item>(parameters);
        }

        /// <summary>
        /// Deletes an existing TempKreditlimit1Item instance.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // Delete builds a fresh item from the five key values only, with no Adapter assigned,
            // and needs no prior fetch.
            TempKreditlimit1Item item = new TempKreditlimit1Item(matchcode, kto, wKz, wKzKK, connID);
            // Only IsSucceeded is returned from the TryDelete result, so a failed delete shows up
            // as false with no further detail.
            return adapter.TryDelete(item).IsSucceeded;
        }

        /// <summary>
        /// Checks and updates dependent entity data.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

        #endregion Methods
    }
}
