namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Represents a single item of the <see cref="BankverbindungenDItem">BankverbindungenD</see> entity.
    /// </summary>
    /// <remarks>
    /// <para>
    /// You can also use the static factory method, <see cref="Create">BankverbindungenDItem.Create</see>, to create a new item with the specified primary key.
    /// The <see cref="Fetch">BankverbindungenDItem.Fetch</see> method retrieves a single item from the database that can be later manipulated or deleted.
    /// </para>
    /// <para>
    /// The <see cref="BankverbindungenDSet">BankverbindungenDSet</see> class represents a collection of BankverbindungenDItem instances.
    /// To query records from the database and add or delete items, you work with a BankverbindungenDSet instance.
    /// </para>
    /// <para>
    /// For information about handling data on the entity level, see the documentation of the base <see cref="EntityItem">EntityItem</see>
    /// and <see cref="EntitySet{B}">EntitySet&lt;B></see> classes.
    /// </para>
    /// <para>
    /// For information about querying and updating data in a database, see the documentation of the Renlarex.OfficeLine.Data namespace.
    /// </para>
    /// </remarks>
    [Serializable]
    public class BankverbindungenDItem : EntityItem
    {

        /// <summary>
        /// Contains the name of the ID field.
        /// </summary>
        public const string IDFieldID = "ID";

        /// <summary>
        /// Contains the name of the Mandant field.
        /// </summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>
        /// Contains the name of the Adresse field.
        /// </summary>
        public const string AdresseFieldID = "Adresse";

        /// <summary>
        /// Contains the name of the Zahlung field.
        /// </summary>
        public const string ZahlungFieldID = "Zahlung";

        /// <summary>
        /// Contains the name of the Lastschrift field.
        /// </summary>
        public const string LastschriftFieldID = "Lastschrift";

        /// <summary>
        /// Contains the name of the Attribut field.
        /// </summary>
        public const string AttributFieldID = "Attribut";

        /// <summary>
        /// Contains the name of the Matchcode field.
        /// </summary>
        public const string MatchcodeFieldID = "Matchcode";

        /// <summary>
        /// Contains the name of the Bemerkung field.
        /// </summary>
        public const string BemerkungFieldID = "Bemerkung";

        /// <summary>
        /// Contains the name of the Konto field.
        /// </summary>
        public const string KontoFieldID = "Konto";

        /// <summary>
        /// Contains the name of the BLZ field.
        /// </summary>
        public const string BLZFieldID = "BLZ";

        /// <summary>
        /// Contains the name of the IBAN field.
        /// </summary>
        public const string IBANFieldID = "IBAN";

        /// <summary>
        /// Contains the name of the Institut field.
        /// </summary>
        public const string InstitutFieldID = "Institut";

        /// <summary>
        /// Contains the name of the Lastschriftkennzeichen field.
        /// </summary>
        public const string LastschriftkennzeichenFieldID = "Lastschriftkennzeichen";

        /// <summary>
        /// Contains the name of the Swift field.
        /// </summary>
        public const string SwiftFieldID = "Swift";

        /// <summary>
        /// Contains the name of the Institut2 field.
        /// </summary>
        public const string Institut2FieldID = "Institut2";

        /// <summary>
        /// Contains the name of the Strasse field.
        /// </summary>
        public const string StrasseFieldID = "Strasse";

        /// <summary>
        /// Contains the name of the Ort field.
        /// </summary>
        public const string OrtFieldID = "Ort";

        /// <summary>
        /// Contains the name of the Laenderschluessel field.
        /// </summary>
        public const string LaenderschluesselFieldID = "Laenderschluessel";

        /// <summary>
        /// Contains the name of the Zahlungsart field.
        /// </summary>
        public const string ZahlungsartFieldID = "Zahlungsart";

        /// <summary>
        /// Contains the name of the Weisungscode1 field.
        /// </summary>
        public const string Weisungscode1FieldID = "Weisungscode1";

        /// <summary>
        /// Contains the name of the Weisungscode2 field.
        /// </summary>
        public const string Weisungscode2FieldID = "Weisungscode2";

        /// <summary>
        /// Contains the name of the Weisungscode3 field.
        /// </summary>
        public const string Weisungscode3FieldID = "Weisungscode3";

        /// <summary>
        /// Contains the name of the Weisungscode4 field.
        /// </summary>
        public const string Weisungscode4FieldID = "Weisungscode4";

        /// <summary>
        /// Contains the name of the Weisungszusatz field.
        /// </summary>
        public const string WeisungszusatzFieldID = "Weisungszusatz";

        /// <summary>
        /// Contains the name of the Ordervermerk1 field.
        /// </summary>
        public const string Ordervermerk1FieldID = "Ordervermerk1";

        /// <summary>
        /// Contains the name of the Ordervermerk2 field.
        /// </summary>
        public const string Ordervermerk2FieldID = "Ordervermerk2";

        /// <summary>
        /// Contains the name of the Kostenverrechnung field.
        /// </summary>
        public const string KostenverrechnungFieldID = "Kostenverrechnung";

        /// <summary>
        /// Contains the name of the BuBaMeldung field.
        /// </summary>
        public const string BuBaMeldungFieldID = "BuBaMeldung";

        /// <summary>
        /// Contains the name of the ZahlungStandard field.
        /// </summary>
        public const string ZahlungStandardFieldID = "ZahlungStandard";

        /// <summary>
        /// Contains the name of the LastschriftStandard field.
        /// </summary>
        public const string LastschriftStandardFieldID = "LastschriftStandard";

        /// <summary>
        /// Contains the name of the Entgeltregelung field.
        /// </summary>
        public const string EntgeltregelungFieldID = "Entgeltregelung";

        /// <summary>
        /// Contains the name of the Transaktionsart field.
        /// </summary>
        public const string TransaktionsartFieldID = "Transaktionsart";

        /// <summary>
        /// Contains the name of the Kontoinhaber field.
        /// </summary>
        public const string KontoinhaberFieldID = "Kontoinhaber";

        /// <summary>
        /// Contains the name of the MatchcodeIban field.
        /// </summary>
        public const string MatchcodeIbanFieldID = "MatchcodeIban";

        /// <summary>
        /// Contains the name of the KontoinhaberStrasse field.
        /// </summary>
        public const string KontoinhaberStrasseFieldID = "KontoinhaberStrasse";

        /// <summary>
        /// Contains the name of the KontoinhaberPlz field.
        /// </summary>
        public const string KontoinhaberPlzFieldID = "KontoinhaberPlz";

        /// <summary>
        /// Contains the name of the KontoinhaberOrt field.
        /// </summary>
        public const string KontoinhaberOrtFieldID = "KontoinhaberOrt";

        /// <summary>
        /// Contains the name of the KontoinhaberLand field.
        /// </summary>
        public const string KontoinhaberLandFieldID = "KontoinhaberLand";

        /// <summary>
        /// Contains the name of the NameOptional field.
        /// </summary>
        public const string NameOptionalFieldID = "NameOptional";

        /// <summary>
        /// Contains the name of the Timestamp field.
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Initializes a new instance of the <see cref="BankverbindungenDItem"/> class.
        /// </summary>
        public BankverbindungenDItem()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="BankverbindungenDItem"/> class with the specified field values.
        /// </summary>
        public BankverbindungenDItem(int iD, short mandant)
        {
            // ID and Mandant together form the primary key. Every lookup and delete in this file
            // passes both, so an ID alone does not identify a record across companies.
            ID = iD;
            Mandant = mandant;
        }

        /// <summary>
        /// Clones the item using the specified item.
        /// </summary>
        public BankverbindungenDItem(BankverbindungenDItem source)
        {
            Clone(source);
            // The copy keeps every field of the source except its key. ID is reset to 0 after
            // Clone so that the new item does not carry the source record's ID, and saving it
            // cannot be taken as the same row. Mandant is still copied, so the copy stays in the
            // source's company unless it is changed. Keep the reset after Clone, or Clone would
            // overwrite it.
            ID = 0;
        }

        /// <summary>
        /// Gets or sets the ID field.
        /// </summary>
        public int ID
        {
            get { return GetInt32(IDFieldID); }
            set { this[IDFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Mandant field.
        /// </summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Gets or sets the Adresse field.
        /// </summary>
        public int? Adresse
        {
            get { return GetNullableInt32(AdresseFieldID); }
            set { this[AdresseFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Adresse field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int AdresseValue
        {
            // This is a non-nullable view of the Adresse column. Unlike Adresse, it goes through
            // GetInt32, so what an empty column yields here is decided by that accessor, not by
            // this property. Use Adresse when null has to be told apart from a value.
            get { return GetInt32(AdresseFieldID); }
        }

        /// <summary>
        /// Gets or sets the Zahlung field.
        /// </summary>
        public bool Zahlung
        {
            get { return Convert.ToBoolean(GetInt16(ZahlungFieldID)); }
            // The flag is stored as a short, with true written as -1 and false as 0. The getter
            // goes through Convert.ToBoolean, which treats any non-zero value as true, so a stored
            // 1 or -1 both read as true. Any value read back is rewritten as -1 on the next set.
            // Code that writes this column directly must keep to the same 0 / non-zero rule.
            set { this[ZahlungFieldID] = value ? (short)-1 : (short)0; }
        }

        /// <summary>
        /// Gets or sets the Lastschrift field.
        /// </summary>
        public bool Lastschrift
        {
            get { return Convert.ToBoolean(GetInt16(LastschriftFieldID)); }
            // Same -1/0 encoding as Zahlung. Any non-zero short in the column reads as true.
            set { this[LastschriftFieldID] = value ? (short)-1 : (short)0; }
        }

        /// <summary>
        /// Gets or sets the Attribut field.
        /// </summary>
        public int? Attribut
        {
            get { return GetNullableInt32(AttributFieldID); }
            set { this[AttributFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Attribut field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int AttributValue
        {
            // This is a non-nullable view of Attribut. An empty column is handled by GetInt32
            // rather than reported as null; use Attribut when null matters.
            get { return GetInt32(AttributFieldID); }
        }

        /// <summary>
        /// Gets or sets the Matchcode field.
        /// </summary>
        public string Matchcode
        {
            get { return GetNullableString(MatchcodeFieldID); }
            set { this[MatchcodeFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Matchcode field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string MatchcodeValue
        {
            // This reads through GetString instead of GetNullableString. Callers that need to tell
            // a missing value from a present one should use Matchcode.
            get { return GetString(MatchcodeFieldID); }
        }

        /// <summary>
        /// Gets or sets the Bemerkung field.
        /// </summary>
        public string Bemerkung
        {
            get { return GetNullableString(BemerkungFieldID); }
            set { this[BemerkungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Bemerkung field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BemerkungValue
        {
            get { return GetString(BemerkungFieldID); }
        }

        /// <summary>
        /// Gets or sets the Konto field.
        /// </summary>
        public string Konto
        {
            get { return GetNullableString(KontoFieldID); }
            set { this[KontoFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Konto field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoValue
        {
            get { return GetString(KontoFieldID); }
        }

        /// <summary>
        /// Gets or sets the BLZ field.
        /// </summary>
        public string BLZ
        {
            get { return GetNullableString(BLZFieldID); }
            set { this[BLZFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the BLZ field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BLZValue
        {
            get { return GetString(BLZFieldID); }
        }

        /// <summary>
        /// Gets or sets the IBAN field.
        /// </summary>
        public string IBAN
        {
            get { return GetNullableString(IBANFieldID); }
            set { this[IBANFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the IBAN field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string IBANValue
        {
            get { return GetString(IBANFieldID); }
        }

        /// <summary>
        /// Gets or sets the Institut field.
        /// </summary>
        public string Institut
        {
            get { return GetNullableString(InstitutFieldID); }
            set { this[InstitutFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Institut field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string InstitutValue
        {
            get { return GetString(InstitutFieldID); }
        }

        /// <summary>
        /// Gets or sets the Lastschriftkennzeichen field.
        /// </summary>
        public string Lastschriftkennzeichen
        {
            get { return GetNullableString(LastschriftkennzeichenFieldID); }
            set { this[LastschriftkennzeichenFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Lastschriftkennzeichen field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string LastschriftkennzeichenValue
        {
            get { return GetString(LastschriftkennzeichenFieldID); }
        }

        /// <summary>
        /// Gets or sets the Swift field.
        /// </summary>
        public string Swift
        {
            get { return GetNullableString(SwiftFieldID); }
            set { this[SwiftFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Swift field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string SwiftValue
        {
            get { return GetString(SwiftFieldID); }
        }

        /// <summary>
        /// Gets or sets the Institut2 field.
        /// </summary>
        public string Institut2
        {
            get { return GetNullableString(Institut2FieldID); }
            set { this[Institut2FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Institut2 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Institut2Value
        {
            get { return GetString(Institut2FieldID); }
        }

        /// <summary>
        /// Gets or sets the Strasse field.
        /// </summary>
        public string Strasse
        {
            get { return GetNullableString(StrasseFieldID); }
            set { this[StrasseFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Strasse field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string StrasseValue
        {
            get { return GetString(StrasseFieldID); }
        }

        /// <summary>
        /// Gets or sets the Ort field.
        /// </summary>
        public string Ort
        {
            get { return GetNullableString(OrtFieldID); }
            set { this[OrtFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Ort field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string OrtValue
        {
            get { return GetString(OrtFieldID); }
        }

        /// <summary>
        /// Gets or sets the Laenderschluessel field.
        /// </summary>
        public string Laenderschluessel
        {
            get { return GetNullableString(LaenderschluesselFieldID); }
            set { this[LaenderschluesselFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Laenderschluessel field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string LaenderschluesselValue
        {
            get { return GetString(LaenderschluesselFieldID); }
        }

        /// <summary>
        /// Gets or sets the Zahlungsart field.
        /// </summary>
        public string Zahlungsart
        {
            get { return GetNullableString(ZahlungsartFieldID); }
            set { this[ZahlungsartFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Zahlungsart field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string ZahlungsartValue
        {
            get { return GetString(ZahlungsartFieldID); }
        }

        /// <summary>
        /// Gets or sets the Weisungscode1 field.
        /// </summary>
        public string Weisungscode1
        {
            get { return GetNullableString(Weisungscode1FieldID); }
            set { this[Weisungscode1FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Weisungscode1 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Weisungscode1Value
        {
            get { return GetString(Weisungscode1FieldID); }
        }

        /// <summary>
        /// Gets or sets the Weisungscode2 field.
        /// </summary>
        public string Weisungscode2
        {
            get { return GetNullableString(Weisungscode2FieldID); }
            set { this[Weisungscode2FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Weisungscode2 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Weisungscode2Value
        {
            get { return GetString(Weisungscode2FieldID); }
        }

        /// <summary>
        /// Gets or sets the Weisungscode3 field.
        /// </summary>
        public string Weisungscode3
        {
            get { return GetNullableString(Weisungscode3FieldID); }
            set { this[Weisungscode3FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Weisungscode3 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Weisungscode3Value
        {
            get { return GetString(Weisungscode3FieldID); }
        }

        /// <summary>
        /// Gets or sets the Weisungscode4 field.
        /// </summary>
        public string Weisungscode4
        {
            get { return GetNullableString(Weisungscode4FieldID); }
            set { this[Weisungscode4FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Weisungscode4 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Weisungscode4Value
        {
            get { return GetString(Weisungscode4FieldID); }
        }

        /// <summary>
        /// Gets or sets the Weisungszusatz field.
        /// </summary>
        public string Weisungszusatz
        {
            get { return GetNullableString(WeisungszusatzFieldID); }
            set { this[WeisungszusatzFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Weisungszusatz field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string WeisungszusatzValue
        {
            get { return GetString(WeisungszusatzFieldID); }
        }

        /// <summary>
        /// Gets or sets the Ordervermerk1 field.
        /// </summary>
        public string Ordervermerk1
        {
            get { return GetNullableString(Ordervermerk1FieldID); }
            set { this[Ordervermerk1FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Ordervermerk1 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Ordervermerk1Value
        {
            get { return GetString(Ordervermerk1FieldID); }
        }

        /// <summary>
        /// Gets or sets the Ordervermerk2 field.
        /// </summary>
        public string Ordervermerk2
        {
            get { return GetNullableString(Ordervermerk2FieldID); }
            set { this[Ordervermerk2FieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Ordervermerk2 field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string Ordervermerk2Value
        {
            get { return GetString(Ordervermerk2FieldID); }
        }

        /// <summary>
        /// Gets or sets the Kostenverrechnung field.
        /// </summary>
        public string Kostenverrechnung
        {
            get { return GetNullableString(KostenverrechnungFieldID); }
            set { this[KostenverrechnungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Kostenverrechnung field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KostenverrechnungValue
        {
            get { return GetString(KostenverrechnungFieldID); }
        }

        /// <summary>
        /// Gets or sets the BuBaMeldung field.
        /// </summary>
        public string BuBaMeldung
        {
            get { return GetNullableString(BuBaMeldungFieldID); }
            set { this[BuBaMeldungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the BuBaMeldung field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string BuBaMeldungValue
        {
            get { return GetString(BuBaMeldungFieldID); }
        }

        /// <summary>
        /// Gets or sets the ZahlungStandard field.
        /// </summary>
        public bool ZahlungStandard
        {
            get { return Convert.ToBoolean(GetInt16(ZahlungStandardFieldID)); }
            // Same -1/0 encoding as Zahlung. Only the value written changes between true and
            // false; reading treats every non-zero value as true.
            set { this[ZahlungStandardFieldID] = value ? (short)-1 : (short)0; }
        }

        /// <summary>
        /// Gets or sets the LastschriftStandard field.
        /// </summary>
        public bool LastschriftStandard
        {
            get { return Convert.ToBoolean(GetInt16(LastschriftStandardFieldID)); }
            // Same -1/0 encoding as Zahlung, so a direct database value of 1 also reads as true
            // here.
            set { this[LastschriftStandardFieldID] = value ? (short)-1 : (short)0; }
        }

        /// <summary>
        /// Gets or sets the Entgeltregelung field.
        /// </summary>
        public short? Entgeltregelung
        {
            get { return GetNullableInt16(EntgeltregelungFieldID); }
            set { this[EntgeltregelungFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Entgeltregelung field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public short EntgeltregelungValue
        {
            // This is a non-nullable view of Entgeltregelung, read through GetInt16. A null in the
            // column cannot be seen here; use Entgeltregelung for that.
            get { return GetInt16(EntgeltregelungFieldID); }
        }

        /// <summary>
        /// Gets or sets the Transaktionsart field.
        /// </summary>
        public short? Transaktionsart
        {
            get { return GetNullableInt16(TransaktionsartFieldID); }
            set { this[TransaktionsartFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Transaktionsart field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public short TransaktionsartValue
        {
            // This is a non-nullable view of Transaktionsart, read through GetInt16. Use
            // Transaktionsart when null has to be detected.
            get { return GetInt16(TransaktionsartFieldID); }
        }

        /// <summary>
        /// Gets or sets the Kontoinhaber field.
        /// </summary>
        public string Kontoinhaber
        {
            get { return GetNullableString(KontoinhaberFieldID); }
            set { this[KontoinhaberFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the Kontoinhaber field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoinhaberValue
        {
            get { return GetString(KontoinhaberFieldID); }
        }

        /// <summary>
        /// Gets or sets the MatchcodeIban field.
        /// </summary>
        public string MatchcodeIban
        {
            get { return GetNullableString(MatchcodeIbanFieldID); }
            set { this[MatchcodeIbanFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the MatchcodeIban field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string MatchcodeIbanValue
        {
            get { return GetString(MatchcodeIbanFieldID); }
        }

        /// <summary>
        /// Gets or sets the KontoinhaberStrasse field.
        /// </summary>
        public string KontoinhaberStrasse
        {
            get { return GetNullableString(KontoinhaberStrasseFieldID); }
            set { this[KontoinhaberStrasseFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the KontoinhaberStrasse field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoinhaberStrasseValue
        {
            get { return GetString(KontoinhaberStrasseFieldID); }
        }

        /// <summary>
        /// Gets or sets the KontoinhaberPlz field.
        /// </summary>
        public string KontoinhaberPlz
        {
            get { return GetNullableString(KontoinhaberPlzFieldID); }
            set { this[KontoinhaberPlzFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the KontoinhaberPlz field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoinhaberPlzValue
        {
            get { return GetString(KontoinhaberPlzFieldID); }
        }

        /// <summary>
        /// Gets or sets the KontoinhaberOrt field.
        /// </summary>
        public string KontoinhaberOrt
        {
            get { return GetNullableString(KontoinhaberOrtFieldID); }
            set { this[KontoinhaberOrtFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the KontoinhaberOrt field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoinhaberOrtValue
        {
            get { return GetString(KontoinhaberOrtFieldID); }
        }

        /// <summary>
        /// Gets or sets the KontoinhaberLand field.
        /// </summary>
        public string KontoinhaberLand
        {
            get { return GetNullableString(KontoinhaberLandFieldID); }
            set { this[KontoinhaberLandFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the KontoinhaberLand field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string KontoinhaberLandValue
        {
            get { return GetString(KontoinhaberLandFieldID); }
        }

        /// <summary>
        /// Gets or sets the NameOptional field.
        /// </summary>
        public string NameOptional
        {
            get { return GetNullableString(NameOptionalFieldID); }
            set { this[NameOptionalFieldID] = value; }
        }

        /// <summary>
        /// Gets the value of the NameOptional field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public string NameOptionalValue
        {
            get { return GetString(NameOptionalFieldID); }
        }

        /// <summary>
        /// Gets or sets the Timestamp field.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp
        {
            // This holds the row version read from the database. Hidden from binding and browsing
            // because it is a raw byte array, not a user-facing value.
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value;}
        }

        /// <summary>
        /// Gets the type of the entity this item belongs to.
        /// </summary>
        public override Type EntityType
        {
            // This is the same type the set reports. Both sides must name BankverbindungenDItem
            // for the set and its items to map to one entity.
            get { return typeof(BankverbindungenDItem); }
        }

        /// <summary>
        /// Creates a new item with the specified primary key.
        /// </summary>
        /// <returns>BankverbindungenDItem instance representing the new dataset.</returns>
        public static BankverbindungenDItem Create(IEntityAdapter adapter, int iD, short mandant)
        {
            // Only an in-memory item with the given key and adapter is built here. Nothing is read
            // from or written to the database, and all other fields stay unset until the item is
            // saved through the adapter.
            return new BankverbindungenDItem(iD, mandant) { Adapter = adapter};
        }

        /// <summary>
        /// Fetches the BankverbindungenDItem instance with the specified primary key.
        /// </summary>
        public static BankverbindungenDItem Fetch(IEntityAdapter adapter, int iD, short mandant)
        {
            // Defaults to a normal read, with no uncommitted snapshot.
            return Fetch(adapter, iD, mandant, false);
        }

        /// <summary>
        /// Fetches the BankverbindungenDItem instance with the specified primary key.
        /// </summary>
        public static BankverbindungenDItem Fetch(IEntityAdapter adapter, int iD, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            // The snapshot flag is set on the same parameter list as the key clauses, so it
            // applies to this single fetch only.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key parts are added as clause parameters under the column-name constants. The
            // query therefore matches one record at most, as long as the key is unique.
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }
        /// <summary>
        /// Fetches the BankverbindungenDItem instance with the specified query parameters.
        /// </summary>
        public static BankverbindungenDItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // What comes back when no row matches the parameters is decided by the adapter's
            // Fetch, not here.
            return adapter.Fetch<BankverbindungenDItem>(parameters);
        }

        /// <summary>
        /// Deletes the item from and stores the changes into the database.
        /// </summary>
        public static bool Delete(IEntityAdapter adapter, int iD, short mandant)
        {
            // A new item holding only the key is built instead of fetching the record first. Its
            // Timestamp is therefore never set, and no other field values take part in the delete.
            var item = new BankverbindungenDItem(iD, mandant);
            // The adapter's result is reduced to a bool, so a failed delete, including one where
            // no record has this key, reaches the caller only as false, without the reason.
            return adapter.TryDelete(item).IsSucceeded;
        }

        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {

        }
    }

    /// <summary>
    /// Represents a collection of <see cref="BankverbindungenDItem">BankverbindungenDItem</see> instances stored in a database.
    /// </summary>
    /// <remarks>
    /// <para>
    /// The BankverbindungenDSet class represents a collection of BankverbindungenDItem instances.
    /// To query or save BankverbindungenDItem instances from or to the database, you work with a BankverbindungenDSet instance.
    /// </para>
    /// <para>
    /// For more information about querying data, see the documentation of the Renlarex.OfficeLine.Data namespace.
    /// </para>
    /// </remarks>
    [Serializable]
    public class BankverbindungenDSet : EntitySet<BankverbindungenDItem>
    {


        /// <summary>
        /// Initializes a new instance of the <see cref="BankverbindungenDSet"/> class.
        /// </summary>
        public BankverbindungenDSet()
        {
        }

        /// <summary>
        /// The set reports the item type, not its own type, so code that asks the set which entity
        /// it holds gets BankverbindungenDItem.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(BankverbindungenDItem); }
        }

        /// <summary>        
        /// Includes all items that match the filter condition specified by the Mandant column constraint parameter.
        /// </summary>
        public static BankverbindungenDSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Defaults to a normal read, with no uncommitted snapshot.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>        
        /// Includes all items that match the filter condition specified by the Mandant column constraint parameter.
        /// </summary>
        public static BankverbindungenDSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The column name is a literal here, not BankverbindungenDItem.MandantFieldID. Both
            // must spell the same column, so renaming the constant does not carry over to this
            // line.
            parameters.AddClauseParameter("Mandant", mandant);
            // Every record of the given company is returned. With no matching rows, the result
            // depends on the adapter's Fetch.
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches the BankverbindungenDSet instance with the specified query parameters.
        /// </summary>
        public static BankverbindungenDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BankverbindungenDSet>(parameters);
        }

        /// <summary>
        /// Finds the item with the specified parameter values.
        /// </summary>
        /// <returns>The BankverbindungenDItem instance with the specified parameter values, if found in the collection; otherwise, null.</returns>
        public BankverbindungenDItem FindItem(int iD, short mandant)
        {
            // These constraints are checked against the items already loaded into this set. No
            // database query is made, so a record that was not fetched into the set is not found
            // even if it exists.
            var constraints = new PredicatePropertyCollection();
            constraints.AddEquals(BankverbindungenDItem.IDFieldID, iD);
            constraints.AddEquals(BankverbindungenDItem.MandantFieldID, mandant);
            // FindFirst returns the first loaded item that matches both ID and Mandant, or null
            // when none does. Because both key parts are given, at most one item should match.
            return FindFirst(constraints);
        }

        /// <summary>        
        /// Includes all items that match the filter condition specified by the Adresse, Mandant column constraint parameters.
        /// </summary>
        public static BankverbindungenDSet Fetch(IEntityAdapter adapter, int adresse, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Adresse" must stay equal to BankverbindungenDItem.AdresseFieldID. Since
            // adresse is a plain int, this overload always filters on a concrete value, so records
            // whose Adresse is null are never selected by it.
            parameters.AddClauseParameter("Adresse", adresse);
            // Mandant is added as well, so addresses are only matched inside the given company.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
    }
}
