namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Data;
    using System.ComponentModel;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;



    /// <summary>
    /// Godoc for TempBuchungserfassungOpItem.
    /// </summary>
    [Serializable()]
    public class TempBuchungserfassungOpItem : EntityItem {


        #region Fields

        /// <summary>
        /// Field ID: ConnID
        /// </summary>
        public const string ConnIDFieldID = "ConnID";

        /// <summary>
        /// Field ID: Erfassung
        /// </summary>
        public const string ErfassungFieldID = "Erfassung";

        /// <summary>
        /// Field ID: OpNr
        /// </summary>
        public const string OpNrFieldID = "OpNr";

        /// <summary>
        /// Field ID: OpDatum
        /// </summary>
        public const string OpDatumFieldID = "OpDatum";

        /// <summary>
        /// Field ID: Faelligkeit
        /// </summary>
        public const string FaelligkeitFieldID = "Faelligkeit";

        /// <summary>
        /// Field ID: SkontoFaelligkeit1
        /// </summary>
        public const string SkontoFaelligkeit1FieldID = "SkontoFaelligkeit1";

        /// <summary>
        /// Field ID: SkontoFaelligkeit2
        /// </summary>
        public const string SkontoFaelligkeit2FieldID = "SkontoFaelligkeit2";

        /// <summary>
        /// Field ID: Zahlungskond
        /// </summary>
        public const string ZahlungskondFieldID = "Zahlungskond";

        /// <summary>
        /// Field ID: Inkassoart
        /// </summary>
        public const string InkassoartFieldID = "Inkassoart";

        /// <summary>
        /// Field ID: Nettobedingung
        /// </summary>
        public const string NettobedingungFieldID = "Nettobedingung";

        /// <summary>
        /// Field ID: Skontobedingung1
        /// </summary>
        public const string Skontobedingung1FieldID = "Skontobedingung1";

        /// <summary>
        /// Field ID: Skontobedingung2
        /// </summary>
        public const string Skontobedingung2FieldID = "Skontobedingung2";

        /// <summary>
        /// Field ID: Skontoprozent1
        /// </summary>
        public const string Skontoprozent1FieldID = "Skontoprozent1";

        /// <summary>
        /// Field ID: Skontoprozent2
        /// </summary>
        public const string Skontoprozent2FieldID = "Skontoprozent2";

        /// <summary>
        /// Field ID: KKGesellschaft
        /// </summary>
        public const string KKGesellschaftFieldID = "KKGesellschaft";

        /// <summary>
        /// Field ID: KKNummer
        /// </summary>
        public const string KKNummerFieldID = "KKNummer";

        /// <summary>
        /// Field ID: KKGueltigkeit
        /// </summary>
        public const string KKGueltigkeitFieldID = "KKGueltigkeit";

        /// <summary>
        /// Field ID: KKInhaber
        /// </summary>
        public const string KKInhaberFieldID = "KKInhaber";

        /// <summary>
        /// Field ID: KKGenehmigung
        /// </summary>
        public const string KKGenehmigungFieldID = "KKGenehmigung";

        /// <summary>
        /// Field ID: Azv
        /// </summary>
        public const string AzvFieldID = "Azv";

        /// <summary>
        /// Field ID: Mahnstufe
        /// </summary>
        public const string MahnstufeFieldID = "Mahnstufe";

        /// <summary>
        /// Field ID: Vertreter
        /// </summary>
        public const string VertreterFieldID = "Vertreter";

        /// <summary>
        /// Field ID: Provision
        /// </summary>
        public const string ProvisionFieldID = "Provision";

        /// <summary>
        /// Field ID: Betrag
        /// </summary>
        public const string BetragFieldID = "Betrag";

        /// <summary>
        /// Field ID: Skonto
        /// </summary>
        public const string SkontoFieldID = "Skonto";

        /// <summary>
        /// Field ID: Auszifferung
        /// </summary>
        public const string AuszifferungFieldID = "Auszifferung";

        /// <summary>
        /// Field ID: Memo
        /// </summary>
        public const string MemoFieldID = "Memo";

        /// <summary>
        /// Field ID: Referenz
        /// </summary>
        public const string ReferenzFieldID = "Referenz";

        /// <summary>
        /// Field ID: IstAnzahlung
        /// </summary>
        public const string IstAnzahlungFieldID = "IstAnzahlung";

        /// <summary>
        /// Field ID: Steuercode
        /// </summary>
        public const string SteuercodeFieldID = "Steuercode";

        /// <summary>
        /// Field ID: IstEigentuemer
        /// </summary>
        public const string IstEigentuemerFieldID = "IstEigentuemer";

        /// <summary>
        /// Field ID: IstAuszifferung
        /// </summary>
        public const string IstAuszifferungFieldID = "IstAuszifferung";

        /// <summary>
        /// Field ID: SRechnung
        /// </summary>
        public const string SRechnungFieldID = "SRechnung";

        /// <summary>
        /// Field ID: SRechnungNichtSkontierfaehig
        /// </summary>
        public const string SRechnungNichtSkontierfaehigFieldID = 
                "SRechnungNichtSkontierfaehig";

        /// <summary>
        /// Field ID: SRest
        /// </summary>
        public const string SRestFieldID = "SRest";

        /// <summary>
        /// Field ID: Zession
        /// </summary>
        public const string ZessionFieldID = "Zession";

        /// <summary>
        /// Field ID: ZessionDatum
        /// </summary>
        public const string ZessionDatumFieldID = "ZessionDatum";

        /// <summary>
        /// Field ID: Zessionar
        /// </summary>
        public const string ZessionarFieldID = "Zessionar";

        /// <summary>
        /// Field ID: VStVerguetung
        /// </summary>
        public const string VStVerguetungFieldID = "VStVerguetung";

        /// <summary>
        /// Field ID: WSBestellNr
        /// </summary>
        public const string WSBestellNrFieldID = "WSBestellNr";

        /// <summary>
        /// Field ID: MandatsNummer
        /// </summary>
        public const string MandatsNummerFieldID = "MandatsNummer";

        /// <summary>
        /// Field ID: Timestamp
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion


        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungOpItem'/>.
        /// </summary>
        public TempBuchungserfassungOpItem() : 
                base() {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungOpItem'/>.
        /// </summary>
        /// <param name="connID">The initial value for ID: ConnID.</param>
        /// <param name="erfassung">The initial value for ID: Erfassung.</param>
        /// <param name="opNr">The initial value for ID: OpNr.</param>
        public TempBuchungserfassungOpItem(int connID, short erfassung, string opNr) : 
                base() {
            // ConnID, Erfassung and OpNr form the key of a staged open item; Fetch, Delete and
            // FindItem all rely on these three.
            this.ConnID = connID;
            this.Erfassung = erfassung;
            this.OpNr = opNr;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungOpItem'/> by 
        /// cloning another instance.
        /// </summary>
        /// <param name="source"> 
        /// source The <see cref='TempBuchungserfassungOpItem'/> to be cloned.
        /// </param>
        public TempBuchungserfassungOpItem(TempBuchungserfassungOpItem source) : 
                base() {
            // Clone copies the field values of source into this instance, giving a separate item
            // with the same values.
            this.Clone(source);
        }

        #endregion


        #region Properties
        /// <summary>
        /// Field Name: ConnID
        /// </summary>
        public int ConnID {
            get {
                // Key field read with the strict getter, so ConnID is expected on every row.
                return this.GetInt32(ConnIDFieldID);
            }
            set {
                this[ConnIDFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: Erfassung
        /// </summary>
        public short Erfassung {
            get {
                // Erfassung is a short, so entry numbers must fit the Int16 range before
                // assignment.
                return this.GetInt16(ErfassungFieldID);
            }
            set {
                this[ErfassungFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: OpNr
        /// </summary>
        public string OpNr {
            get {
                // OpNr is the last key part and is read as a required string, not a nullable one.
                return this.GetString(OpNrFieldID);
            }
            set {
                this[OpNrFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: OpDatum
        /// </summary>
        public System.Nullable<System.DateTime> OpDatum {
            get {
                // Open item date is nullable; an unset date comes back as null rather than a
                // default DateTime.
                return this.GetNullableDateTime(OpDatumFieldID);
            }
            set {
                this[OpDatumFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'OpDatum' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public System.DateTime OpDatumValue {
            get {
                // Strict read of OpDatum, which throws when the date is null.
                return this.GetDateTime(OpDatumFieldID);
            }
        }

        /// <summary>
        /// Field Name: Faelligkeit
        /// </summary>
        public System.Nullable<System.DateTime> Faelligkeit {
            get {
                // Due date stays null until it is set; do not treat null as due immediately
                // without checking.
                return this.GetNullableDateTime(FaelligkeitFieldID);
            }
            set {
                this[FaelligkeitFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Faelligkeit' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public System.DateTime FaelligkeitValue {
            get {
                // Strict read of Faelligkeit, which throws when the due date is null.
                return this.GetDateTime(FaelligkeitFieldID);
            }
        }

        /// <summary>
        /// Field Name: SkontoFaelligkeit1
        /// </summary>
        public System.Nullable<System.DateTime> SkontoFaelligkeit1 {
            get {
                // First cash discount date, independent of the second; either may be null on its
                // own.
                return this.GetNullableDateTime(SkontoFaelligkeit1FieldID);
            }
            set {
                this[SkontoFaelligkeit1FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'SkontoFaelligkeit1' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public System.DateTime SkontoFaelligkeit1Value {
            get {
                // Strict read of SkontoFaelligkeit1, which throws when it is null.
                return this.GetDateTime(SkontoFaelligkeit1FieldID);
            }
        }

        /// <summary>
        /// Field Name: SkontoFaelligkeit2
        /// </summary>
        public System.Nullable<System.DateTime> SkontoFaelligkeit2 {
            get {
                // Second cash discount date; it may be null even when the first is set.
                return this.GetNullableDateTime(SkontoFaelligkeit2FieldID);
            }
            set {
                this[SkontoFaelligkeit2FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'SkontoFaelligkeit2' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public System.DateTime SkontoFaelligkeit2Value {
            get {
                // Strict read of SkontoFaelligkeit2, which throws when it is null.
                return this.GetDateTime(SkontoFaelligkeit2FieldID);
            }
        }

        /// <summary>
        /// Field Name: Zahlungskond
        /// </summary>
        public string Zahlungskond {
            get {
                // Payment terms code, returned as null when unset.
                return this.GetNullableString(ZahlungskondFieldID);
            }
            set {
                this[ZahlungskondFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Zahlungskond' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ZahlungskondValue {
            get {
                // Strict read of Zahlungskond, which throws when it is null.
                return this.GetString(ZahlungskondFieldID);
            }
        }

        /// <summary>
        /// Field Name: Inkassoart
        /// </summary>
        public string Inkassoart {
            get {
                // Collection type, returned as null when unset.
                return this.GetNullableString(InkassoartFieldID);
            }
            set {
                this[InkassoartFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Inkassoart' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string InkassoartValue {
            get {
                // Strict read of Inkassoart, which throws when it is null.
                return this.GetString(InkassoartFieldID);
            }
        }

        /// <summary>
        /// Field Name: Nettobedingung
        /// </summary>
        public string Nettobedingung {
            get {
                // Net terms text, returned as null when unset.
                return this.GetNullableString(NettobedingungFieldID);
            }
            set {
                this[NettobedingungFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Nettobedingung' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string NettobedingungValue {
            get {
                // Strict read of Nettobedingung, which throws when it is null.
                return this.GetString(NettobedingungFieldID);
            }
        }

        /// <summary>
        /// Field Name: Skontobedingung1
        /// </summary>
        public string Skontobedingung1 {
            get {
                // First discount term, paired by number with Skontoprozent1 and
                // SkontoFaelligkeit1.
                return this.GetNullableString(Skontobedingung1FieldID);
            }
            set {
                this[Skontobedingung1FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Skontobedingung1' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string Skontobedingung1Value {
            get {
                // Strict read of Skontobedingung1, which throws when it is null.
                return this.GetString(Skontobedingung1FieldID);
            }
        }

        /// <summary>
        /// Field Name: Skontobedingung2
        /// </summary>
        public string Skontobedingung2 {
            get {
                // Second discount term, paired with Skontoprozent2 and SkontoFaelligkeit2.
                return this.GetNullableString(Skontobedingung2FieldID);
            }
            set {
                this[Skontobedingung2FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Skontobedingung2' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string Skontobedingung2Value {
            get {
                // Strict read of Skontobedingung2, which throws when it is null.
                return this.GetString(Skontobedingung2FieldID);
            }
        }

        /// <summary>
        /// Field Name: Skontoprozent1
        /// </summary>
        public System.Nullable<decimal> Skontoprozent1 {
            get {
                // Discount percentage as a nullable decimal; null means no rate is recorded, which
                // is not the same as 0.
                return this.GetNullableDecimal(Skontoprozent1FieldID);
            }
            set {
                this[Skontoprozent1FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Skontoprozent1' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal Skontoprozent1Value {
            get {
                // Strict read of Skontoprozent1, which throws when no rate is stored.
                return this.GetDecimal(Skontoprozent1FieldID);
            }
        }

        /// <summary>
        /// Field Name: Skontoprozent2
        /// </summary>
        public System.Nullable<decimal> Skontoprozent2 {
            get {
                // Second rate, nullable independently of the first.
                return this.GetNullableDecimal(Skontoprozent2FieldID);
            }
            set {
                this[Skontoprozent2FieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Skontoprozent2' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal Skontoprozent2Value {
            get {
                // Strict read of Skontoprozent2, which throws when it is null.
                return this.GetDecimal(Skontoprozent2FieldID);
            }
        }

        /// <summary>
        /// Field Name: KKGesellschaft
        /// </summary>
        public string KKGesellschaft {
            get {
                // Card data fields are all nullable strings, so an item without card payment
                // carries nulls here.
                return this.GetNullableString(KKGesellschaftFieldID);
            }
            set {
                this[KKGesellschaftFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'KKGesellschaft' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KKGesellschaftValue {
            get {
                // Strict read of KKGesellschaft, which throws when it is null.
                return this.GetString(KKGesellschaftFieldID);
            }
        }

        /// <summary>
        /// Field Name: KKNummer
        /// </summary>
        public string KKNummer {
            get {
                // Card number as stored text, returned as null when unset.
                return this.GetNullableString(KKNummerFieldID);
            }
            set {
                this[KKNummerFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'KKNummer' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KKNummerValue {
            get {
                // Strict read of KKNummer, which throws when it is null.
                return this.GetString(KKNummerFieldID);
            }
        }

        /// <summary>
        /// Field Name: KKGueltigkeit
        /// </summary>
        public System.Nullable<short> KKGueltigkeit {
            get {
                // Card validity is stored as a nullable short, not as a date.
                return this.GetNullableInt16(KKGueltigkeitFieldID);
            }
            set {
                this[KKGueltigkeitFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'KKGueltigkeit' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short KKGueltigkeitValue {
            get {
                // Strict read of KKGueltigkeit, which throws when it is null.
                return this.GetInt16(KKGueltigkeitFieldID);
            }
        }

        /// <summary>
        /// Field Name: KKInhaber
        /// </summary>
        public string KKInhaber {
            get {
                // Cardholder, returned as null when unset.
                return this.GetNullableString(KKInhaberFieldID);
            }
            set {
                this[KKInhaberFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'KKInhaber' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KKInhaberValue {
            get {
                // Strict read of KKInhaber, which throws when it is null.
                return this.GetString(KKInhaberFieldID);
            }
        }

        /// <summary>
        /// Field Name: KKGenehmigung
        /// </summary>
        public string KKGenehmigung {
            get {
                // Card approval text, returned as null when unset.
                return this.GetNullableString(KKGenehmigungFieldID);
            }
            set {
                this[KKGenehmigungFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'KKGenehmigung' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string KKGenehmigungValue {
            get {
                // Strict read of KKGenehmigung, which throws when it is null.
                return this.GetString(KKGenehmigungFieldID);
            }
        }

        /// <summary>
        /// Field Name: Azv
        /// </summary>
        public string Azv {
            get {
                // Azv is returned as null when unset.
                return this.GetNullableString(AzvFieldID);
            }
            set {
                this[AzvFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Azv' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string AzvValue {
            get {
                // Strict read of Azv, which throws when it is null.
                return this.GetString(AzvFieldID);
            }
        }

        /// <summary>
        /// Field Name: Mahnstufe
        /// </summary>
        public System.Nullable<short> Mahnstufe {
            get {
                // Dunning level as a nullable short; null means no level is stored, which differs
                // from level 0.
                return this.GetNullableInt16(MahnstufeFieldID);
            }
            set {
                this[MahnstufeFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Mahnstufe' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short MahnstufeValue {
            get {
                // Strict read of Mahnstufe, which throws when no level is stored.
                return this.GetInt16(MahnstufeFieldID);
            }
        }

        /// <summary>
        /// Field Name: Vertreter
        /// </summary>
        public string Vertreter {
            get {
                // Representative, returned as null when unset.
                return this.GetNullableString(VertreterFieldID);
            }
            set {
                this[VertreterFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Vertreter' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string VertreterValue {
            get {
                // Strict read of Vertreter, which throws when it is null.
                return this.GetString(VertreterFieldID);
            }
        }

        /// <summary>
        /// Field Name: Provision
        /// </summary>
        public System.Nullable<decimal> Provision {
            get {
                // Commission as a nullable decimal, kept apart from 0 when unset.
                return this.GetNullableDecimal(ProvisionFieldID);
            }
            set {
                this[ProvisionFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Provision' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ProvisionValue {
            get {
                // Strict read of Provision, which throws when it is null.
                return this.GetDecimal(ProvisionFieldID);
            }
        }

        /// <summary>
        /// Field Name: Betrag
        /// </summary>
        public System.Nullable<decimal> Betrag {
            get {
                // Amount of the open item; null and 0 are different states.
                return this.GetNullableDecimal(BetragFieldID);
            }
            set {
                this[BetragFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Betrag' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal BetragValue {
            get {
                // Strict read of Betrag, which throws when it is null.
                return this.GetDecimal(BetragFieldID);
            }
        }

        /// <summary>
        /// Field Name: Skonto
        /// </summary>
        public System.Nullable<decimal> Skonto {
            get {
                // Discount amount, nullable separately from Betrag.
                return this.GetNullableDecimal(SkontoFieldID);
            }
            set {
                this[SkontoFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Skonto' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SkontoValue {
            get {
                // Strict read of Skonto, which throws when it is null.
                return this.GetDecimal(SkontoFieldID);
            }
        }

        /// <summary>
        /// Field Name: Auszifferung
        /// </summary>
        public string Auszifferung {
            get {
                // Assignment text, returned as null when unset; the flag for it is
                // IstAuszifferung.
                return this.GetNullableString(AuszifferungFieldID);
            }
            set {
                this[AuszifferungFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Auszifferung' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string AuszifferungValue {
            get {
                // Strict read of Auszifferung, which throws when it is null.
                return this.GetString(AuszifferungFieldID);
            }
        }

        /// <summary>
        /// Field Name: Memo
        /// </summary>
        public string Memo {
            get {
                // Memo text, returned as null when unset.
                return this.GetNullableString(MemoFieldID);
            }
            set {
                this[MemoFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Memo' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MemoValue {
            get {
                // Strict read of Memo, which throws when it is null.
                return this.GetString(MemoFieldID);
            }
        }

        /// <summary>
        /// Field Name: Referenz
        /// </summary>
        public string Referenz {
            get {
                // Reference, returned as null when unset.
                return this.GetNullableString(ReferenzFieldID);
            }
            set {
                this[ReferenzFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Referenz' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ReferenzValue {
            get {
                // Strict read of Referenz, which throws when it is null.
                return this.GetString(ReferenzFieldID);
            }
        }

        /// <summary>
        /// Field Name: IstAnzahlung
        /// </summary>
        public bool IstAnzahlung {
            get {
                // The flag is stored as a short; any nonzero value reads as true, so stored values
                // other than -1 also count as set.
                return System.Convert.ToBoolean(this.GetInt16(IstAnzahlungFieldID));
            }
            set {
                if (value) {
                    // True is written as -1, not 1; keep this so rows written here match the
                    // stored true value.
                    this[IstAnzahlungFieldID] = ((short)(-1));
                }
                else {
                    // False is always written as 0.
                    this[IstAnzahlungFieldID] = ((short)(0));
                }
            }
        }

        /// <summary>
        /// Field Name: Steuercode
        /// </summary>
        public System.Nullable<short> Steuercode {
            get {
                // Tax code as a nullable short; null means no code is stored.
                return this.GetNullableInt16(SteuercodeFieldID);
            }
            set {
                this[SteuercodeFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Steuercode' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short SteuercodeValue {
            get {
                // Strict read of Steuercode, which throws when it is null.
                return this.GetInt16(SteuercodeFieldID);
            }
        }

        /// <summary>
        /// Field Name: IstEigentuemer
        /// </summary>
        public bool IstEigentuemer {
            get {
                // Same short-backed flag as IstAnzahlung: nonzero reads as true.
                return System.Convert.ToBoolean(this.GetInt16(IstEigentuemerFieldID));
            }
            set {
                if (value) {
                    // True is stored as -1, matching the other flags on this item.
                    this[IstEigentuemerFieldID] = ((short)(-1));
                }
                else {
                    // False is always stored as 0.
                    this[IstEigentuemerFieldID] = ((short)(0));
                }
            }
        }

        /// <summary>
        /// Field Name: IstAuszifferung
        /// </summary>
        public bool IstAuszifferung {
            get {
                // Short-backed flag; nonzero reads as true, and the GetInt16 read takes the column
                // as always present.
                return System.Convert.ToBoolean(this.GetInt16(IstAuszifferungFieldID));
            }
            set {
                if (value) {
                    // True is stored as -1, like the other flags.
                    this[IstAuszifferungFieldID] = ((short)(-1));
                }
                else {
                    // False is always stored as 0.
                    this[IstAuszifferungFieldID] = ((short)(0));
                }
            }
        }

        /// <summary>
        /// Field Name: SRechnung
        /// </summary>
        public System.Nullable<decimal> SRechnung {
            get {
                // Nullable decimal; null is kept apart from 0.
                return this.GetNullableDecimal(SRechnungFieldID);
            }
            set {
                this[SRechnungFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'SRechnung' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SRechnungValue {
            get {
                // Strict read of SRechnung, which throws when it is null.
                return this.GetDecimal(SRechnungFieldID);
            }
        }

        /// <summary>
        /// Field Name: SRechnungNichtSkontierfaehig
        /// </summary>
        public System.Nullable<decimal> SRechnungNichtSkontierfaehig {
            get {
                // Nullable decimal, set independently of SRechnung.
                return this.GetNullableDecimal(SRechnungNichtSkontierfaehigFieldID);
            }
            set {
                this[SRechnungNichtSkontierfaehigFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'SRechnungNichtSkontierfaehig' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SRechnungNichtSkontierfaehigValue {
            get {
                // Strict read of SRechnungNichtSkontierfaehig, which throws when it is null.
                return this.GetDecimal(SRechnungNichtSkontierfaehigFieldID);
            }
        }

        /// <summary>
        /// Field Name: SRest
        /// </summary>
        public System.Nullable<decimal> SRest {
            get {
                // Nullable decimal; null is kept apart from 0.
                return this.GetNullableDecimal(SRestFieldID);
            }
            set {
                this[SRestFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'SRest' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal SRestValue {
            get {
                // Strict read of SRest, which throws when it is null.
                return this.GetDecimal(SRestFieldID);
            }
        }

        /// <summary>
        /// Field Name: Zession
        /// </summary>
        public short Zession {
            get {
                // Zession is a plain short with no nullable form and no strict accessor, so it is
                // expected on every row.
                return this.GetInt16(ZessionFieldID);
            }
            set {
                this[ZessionFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: ZessionDatum
        /// </summary>
        public System.Nullable<System.DateTime> ZessionDatum {
            get {
                // Date tied to Zession, nullable although Zession itself is not.
                return this.GetNullableDateTime(ZessionDatumFieldID);
            }
            set {
                this[ZessionDatumFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'ZessionDatum' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public System.DateTime ZessionDatumValue {
            get {
                // Strict read of ZessionDatum, which throws when it is null.
                return this.GetDateTime(ZessionDatumFieldID);
            }
        }

        /// <summary>
        /// Field Name: Zessionar
        /// </summary>
        public string Zessionar {
            get {
                // Assignee, returned as null when unset.
                return this.GetNullableString(ZessionarFieldID);
            }
            set {
                this[ZessionarFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Zessionar' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string ZessionarValue {
            get {
                // Strict read of Zessionar, which throws when it is null.
                return this.GetString(ZessionarFieldID);
            }
        }

        /// <summary>
        /// Field Name: VStVerguetung
        /// </summary>
        public string VStVerguetung {
            get {
                // VStVerguetung is returned as null when unset.
                return this.GetNullableString(VStVerguetungFieldID);
            }
            set {
                this[VStVerguetungFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'VStVerguetung' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string VStVerguetungValue {
            get {
                // Strict read of VStVerguetung, which throws when it is null.
                return this.GetString(VStVerguetungFieldID);
            }
        }

        /// <summary>
        /// Field Name: WSBestellNr
        /// </summary>
        public string WSBestellNr {
            get {
                // Order number, returned as null when unset.
                return this.GetNullableString(WSBestellNrFieldID);
            }
            set {
                this[WSBestellNrFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'WSBestellNr' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string WSBestellNrValue {
            get {
                // Strict read of WSBestellNr, which throws when it is null.
                return this.GetString(WSBestellNrFieldID);
            }
        }

        /// <summary>
        /// Field Name: MandatsNummer
        /// </summary>
        public string MandatsNummer {
            get {
                // Mandate number, returned as null when unset.
                return this.GetNullableString(MandatsNummerFieldID);
            }
            set {
                this[MandatsNummerFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'MandatsNummer' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MandatsNummerValue {
            get {
                // Strict read of MandatsNummer, which throws when it is null.
                return this.GetString(MandatsNummerFieldID);
            }
        }

        /// <summary>
        /// Field Name: Timestamp
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp {
            get {
                // Raw row timestamp bytes, hidden from binding and browsing and not meant for
                // display.
                return this.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Convenience Properties

        /// <summary>
        /// Gets the <see cref="Type" /> of the <see cref="IEntity"/> 
        /// containing instances of this type.
        /// </summary>
        override public Type EntityType {
            get {
                // Must match the type named by TempBuchungserfassungOpSet so fetched sets hold
                // this item.
                return typeof(TempBuchungserfassungOpItem);
            }
        }
        #endregion

        #region Entity Item Methods

        /// <summary>
        /// Create a new record in the datamodel. The datadomain 
        /// is used to map to a physical datamodel. The primary key 
        /// needs to be filled in before the creation of the record 
        /// in the datamodel.
        /// </summary>
        /// <returns>
        /// The new instance of <see cref='TempBuchungserfassungOpItem'/> bound to the adapter.
        /// </returns>
        /// <param name="connID">The value for ConnID.</param>
        /// <param name="erfassung">The value for Erfassung.</param>
        /// <param name="opNr">The value for OpNr.</param>
        public static TempBuchungserfassungOpItem Create(IEntityAdapter adapter, int connID, short erfassung, string opNr) {
            // Only the three key fields are set; all other fields stay unset until assigned, and
            // nothing is stored yet.
            TempBuchungserfassungOpItem item = new TempBuchungserfassungOpItem(connID, erfassung, opNr);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Fetches an existing instance in the database.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungOpItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="opNr">The key value for ID: OpNr.</param>
        public static TempBuchungserfassungOpItem Fetch(IEntityAdapter adapter, int connID, short erfassung, string opNr) {
            // Shorthand for a fetch that always passes false for uncommittedSnapshot.
            return TempBuchungserfassungOpItem.Fetch(adapter, connID, erfassung, opNr, false);
        }

        /// <summary>
        /// Fetches an existing instance in the database.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungOpItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="opNr">The key value for ID: OpNr.</param>
        /// <param name="uncommittedSnapshot">
        /// Set to <c>true</c> if an uncommitted snapshot of the data should be fetched.
        /// </param>
        public static TempBuchungserfassungOpItem Fetch(IEntityAdapter adapter, int connID, short erfassung, string opNr, bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts are needed to narrow the fetch to one open item.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(ErfassungFieldID, erfassung);
            parameters.AddClauseParameter(OpNrFieldID, opNr);
            return TempBuchungserfassungOpItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing instance in the database using the given query parameters.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungOpItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        public static TempBuchungserfassungOpItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // Returns null when no row matches.
            return adapter.Fetch<TempBuchungserfassungOpItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of this entity from the datamodel.
        /// </summary>
        /// <returns>
        /// True if the operation was successfull.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="opNr">The key value for ID: OpNr.</param>
        public static bool Delete(IEntityAdapter adapter, int connID, short erfassung, string opNr) {
            // A key-only instance is enough to identify the row to delete.
            TempBuchungserfassungOpItem instance = new TempBuchungserfassungOpItem(connID, erfassung, opNr);
            // Failure is returned as false rather than thrown here.
            return adapter.TryDelete(instance).IsSucceeded;
        }

        #endregion

        #region Child Item Methods

        /// <summary>
        /// Update constrained Item in in this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        #endregion
    }
}
