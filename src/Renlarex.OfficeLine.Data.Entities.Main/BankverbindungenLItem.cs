using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <remarks>
	/// <p>Represents a record in the <b>Bankverbindungen</b> table.</p>
	/// <p>Diese Tabelle enthält die Bankverbindungen.</p>
	/// </remarks>
	[Serializable]
	public class BankverbindungenLItem : EntityItem
	{
		#region Constants

		/// <summary>ID field data ID.</summary>
		public const string IDFieldID = "ID";

		/// <summary>Mandant field data ID.</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>Adresse field data ID.</summary>
		public const string AdresseFieldID = "Adresse";

		/// <summary>Zahlung field data ID.</summary>
		public const string ZahlungFieldID = "Zahlung";

		/// <summary>Lastschrift field data ID.</summary>
		public const string LastschriftFieldID = "Lastschrift";

		/// <summary>Attribut field data ID.</summary>
		public const string AttributFieldID = "Attribut";

		/// <summary>Matchcode field data ID.</summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>Konto field data ID.</summary>
		public const string KontoFieldID = "Konto";

		/// <summary>BLZ field data ID.</summary>
		public const string BLZFieldID = "BLZ";

		/// <summary>Institut field data ID.</summary>
		public const string InstitutFieldID = "Institut";

		/// <summary>Lastschriftkennzeichen field data ID.</summary>
		public const string LastschriftkennzeichenFieldID = "Lastschriftkennzeichen";

		/// <summary>Swift field data ID.</summary>
		public const string SwiftFieldID = "Swift";

		/// <summary>Institut2 field data ID.</summary>
		public const string Institut2FieldID = "Institut2";

		/// <summary>Strasse field data ID.</summary>
		public const string StrasseFieldID = "Strasse";

		/// <summary>Ort field data ID.</summary>
		public const string OrtFieldID = "Ort";

		/// <summary>Laenderschluessel field data ID.</summary>
		public const string LaenderschluesselFieldID = "Laenderschluessel";

		/// <summary>Zahlungsart field data ID.</summary>
		public const string ZahlungsartFieldID = "Zahlungsart";

		/// <summary>Weisungscode1 field data ID.</summary>
		public const string Weisungscode1FieldID = "Weisungscode1";

		/// <summary>Weisungscode2 field data ID.</summary>
		public const string Weisungscode2FieldID = "Weisungscode2";

		/// <summary>Weisungscode3 field data ID.</summary>
		public const string Weisungscode3FieldID = "Weisungscode3";

		/// <summary>Weisungscode4 field data ID.</summary>
		public const string Weisungscode4FieldID = "Weisungscode4";

		/// <summary>Weisungszusatz field data ID.</summary>
		public const string WeisungszusatzFieldID = "Weisungszusatz";

		/// <summary>Ordervermerk1 field data ID.</summary>
		public const string Ordervermerk1FieldID = "Ordervermerk1";

		/// <summary>Ordervermerk2 field data ID.</summary>
		public const string Ordervermerk2FieldID = "Ordervermerk2";

		/// <summary>Kostenverrechnung field data ID.</summary>
		public const string KostenverrechnungFieldID = "Kostenverrechnung";

		/// <summary>BuBaMeldung field data ID.</summary>
		public const string BuBaMeldungFieldID = "BuBaMeldung";

		/// <summary>Bemerkung field data ID.</summary>
		public const string BemerkungFieldID = "Bemerkung";

		/// <summary>ZahlungStandard field data ID.</summary>
		public const string ZahlungStandardFieldID = "ZahlungStandard";

		/// <summary>LastschriftStandard field data ID.</summary>
		public const string LastschriftStandardFieldID = "LastschriftStandard";

		/// <summary>Timestamp field data ID.</summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion // Constants

		#region Construction

		/// <summary>
		/// Initializes a new instance of the <strong>BankverbindungenLItem</strong> class.
		/// </summary>
		public BankverbindungenLItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BankverbindungenLItem</strong> class.
		/// </summary>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		public BankverbindungenLItem(int iD, short mandant) : base()
		{
			// ID and Mandant together form the key; Fetch, Delete and the set's FindItem all match
			// on both, so an ID alone does not identify a row.
			ID = iD;
			Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <strong>BankverbindungenLItem</strong> class.
		/// </summary>
		/// <param name="source">Source entity for construction.</param>
		public BankverbindungenLItem(BankverbindungenLItem source) : base()
		{
			// Clone copies every column first, and ID is reset afterwards; reversing the order
			// would bring the source's ID back and the copy would address the source row.
			Clone(source);
			// primary key fields with system assigned values are set
			// to the default value to appear as a new item for the client.
			ID = 0;
		}
		#endregion // Construction

		#region Public Properties

		/// <summary>
		/// Gets/sets the <strong>ID</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>ID</p>
		/// </remarks>
		public int ID
		{
			// GetInt32 is used here, so ID reads as a plain int rather than a nullable one.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Mandant</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Mandant</p>
		/// </remarks>
		public short Mandant
		{
			// Mandant is a short; the Set fetches and FindItem pass it as a short, matching this
			// type.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets/sets the <strong>Adresse</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Adresse</p>
		/// </remarks>
		public int? Adresse
		{
			// The nullable getter lets callers tell an unset Adresse apart from a stored zero.
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Adresse"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public int AdresseValue
		{
			// This getter uses the non-nullable GetInt32, so code that needs a plain int reads
			// this instead of Adresse; it is hidden from data binding and the property grid.
			get { return GetInt32(AdresseFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Zahlung</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Zahlung</p>
		/// </remarks>
		public bool Zahlung
		{
			// The column holds a 16-bit integer; Convert.ToBoolean treats any non-zero value as
			// true, so both -1 and 1 read as true.
			get { return Convert.ToBoolean(GetInt16(ZahlungFieldID)); }
			// True is stored as -1 and false as 0; code that compares the raw column with 1 will
			// not match rows written here.
			set { if (value) this[ZahlungFieldID] = (Int16)(-1); else this[ZahlungFieldID] = (Int16)0; }
		}

		/// <summary>
		/// Gets/sets the <strong>Lastschrift</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Lastschrift</p>
		/// </remarks>
		public bool Lastschrift
		{
			// Same 16-bit flag encoding as Zahlung: any non-zero value reads as true.
			get { return Convert.ToBoolean(GetInt16(LastschriftFieldID)); }
			// Writes -1 for true and 0 for false, like the other flag columns in this class.
			set { if (value) this[LastschriftFieldID] = (Int16)(-1); else this[LastschriftFieldID] = (Int16)0; }
		}

		/// <summary>
		/// Gets/sets the <strong>Attribut</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Attribut</p>
		/// </remarks>
		public int? Attribut
		{
			// Nullable like Adresse; AttributValue gives the non-nullable reading.
			get { return GetNullableInt32(AttributFieldID); }
			set { this[AttributFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Attribut"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public int AttributValue
		{
			// Reads through GetInt32 rather than the nullable getter.
			get { return GetInt32(AttributFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Matchcode</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Matchcode</p>
		/// </remarks>
		public string Matchcode
		{
			// Nullable getter; MatchcodeValue reads the same column through GetString.
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Matchcode"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			// The string *Value properties read through GetString instead of GetNullableString;
			// they are hidden from binding and the property grid, and the nullable property is the
			// one to edit.
			get { return GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Konto</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Konto</p>
		/// </remarks>
		public string Konto
		{
			get { return GetNullableString(KontoFieldID); }
			set { this[KontoFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Konto"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string KontoValue
		{
			get { return GetString(KontoFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>BLZ</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>BLZ</p>
		/// </remarks>
		public string BLZ
		{
			get { return GetNullableString(BLZFieldID); }
			set { this[BLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="BLZ"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BLZValue
		{
			get { return GetString(BLZFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Institut</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Institut</p>
		/// </remarks>
		public string Institut
		{
			get { return GetNullableString(InstitutFieldID); }
			set { this[InstitutFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Institut"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string InstitutValue
		{
			get { return GetString(InstitutFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Lastschriftkennzeichen</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Lastschriftkennzeichen</p>
		/// </remarks>
		public string Lastschriftkennzeichen
		{
			get { return GetNullableString(LastschriftkennzeichenFieldID); }
			set { this[LastschriftkennzeichenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Lastschriftkennzeichen"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LastschriftkennzeichenValue
		{
			get { return GetString(LastschriftkennzeichenFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Swift</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Swift</p>
		/// </remarks>
		public string Swift
		{
			get { return GetNullableString(SwiftFieldID); }
			set { this[SwiftFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Swift"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string SwiftValue
		{
			get { return GetString(SwiftFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Institut2</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Institut2</p>
		/// </remarks>
		public string Institut2
		{
			get { return GetNullableString(Institut2FieldID); }
			set { this[Institut2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Institut2"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Institut2Value
		{
			get { return GetString(Institut2FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Strasse</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Strasse</p>
		/// </remarks>
		public string Strasse
		{
			get { return GetNullableString(StrasseFieldID); }
			set { this[StrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Strasse"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string StrasseValue
		{
			get { return GetString(StrasseFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Ort</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ort</p>
		/// </remarks>
		public string Ort
		{
			get { return GetNullableString(OrtFieldID); }
			set { this[OrtFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Ort"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string OrtValue
		{
			get { return GetString(OrtFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Laenderschluessel</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Laenderschluessel</p>
		/// </remarks>
		public string Laenderschluessel
		{
			get { return GetNullableString(LaenderschluesselFieldID); }
			set { this[LaenderschluesselFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Laenderschluessel"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LaenderschluesselValue
		{
			get { return GetString(LaenderschluesselFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Zahlungsart</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Zahlungsart</p>
		/// </remarks>
		public string Zahlungsart
		{
			get { return GetNullableString(ZahlungsartFieldID); }
			set { this[ZahlungsartFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Zahlungsart"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ZahlungsartValue
		{
			get { return GetString(ZahlungsartFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Weisungscode1</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Weisungscode1</p>
		/// </remarks>
		public string Weisungscode1
		{
			get { return GetNullableString(Weisungscode1FieldID); }
			set { this[Weisungscode1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Weisungscode1"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Weisungscode1Value
		{
			get { return GetString(Weisungscode1FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Weisungscode2</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Weisungscode2</p>
		/// </remarks>
		public string Weisungscode2
		{
			get { return GetNullableString(Weisungscode2FieldID); }
			set { this[Weisungscode2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Weisungscode2"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Weisungscode2Value
		{
			get { return GetString(Weisungscode2FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Weisungscode3</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Weisungscode3</p>
		/// </remarks>
		public string Weisungscode3
		{
			get { return GetNullableString(Weisungscode3FieldID); }
			set { this[Weisungscode3FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Weisungscode3"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Weisungscode3Value
		{
			get { return GetString(Weisungscode3FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Weisungscode4</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Weisungscode4</p>
		/// </remarks>
		public string Weisungscode4
		{
			get { return GetNullableString(Weisungscode4FieldID); }
			set { this[Weisungscode4FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Weisungscode4"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Weisungscode4Value
		{
			get { return GetString(Weisungscode4FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Weisungszusatz</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Weisungszusatz</p>
		/// </remarks>
		public string Weisungszusatz
		{
			get { return GetNullableString(WeisungszusatzFieldID); }
			set { this[WeisungszusatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Weisungszusatz"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string WeisungszusatzValue
		{
			get { return GetString(WeisungszusatzFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Ordervermerk1</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ordervermerk1</p>
		/// </remarks>
		public string Ordervermerk1
		{
			get { return GetNullableString(Ordervermerk1FieldID); }
			set { this[Ordervermerk1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Ordervermerk1"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Ordervermerk1Value
		{
			get { return GetString(Ordervermerk1FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Ordervermerk2</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Ordervermerk2</p>
		/// </remarks>
		public string Ordervermerk2
		{
			get { return GetNullableString(Ordervermerk2FieldID); }
			set { this[Ordervermerk2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Ordervermerk2"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Ordervermerk2Value
		{
			get { return GetString(Ordervermerk2FieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Kostenverrechnung</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Kostenverrechnung</p>
		/// </remarks>
		public string Kostenverrechnung
		{
			get { return GetNullableString(KostenverrechnungFieldID); }
			set { this[KostenverrechnungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Kostenverrechnung"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string KostenverrechnungValue
		{
			get { return GetString(KostenverrechnungFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>BuBaMeldung</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>BuBaMeldung</p>
		/// </remarks>
		public string BuBaMeldung
		{
			get { return GetNullableString(BuBaMeldungFieldID); }
			set { this[BuBaMeldungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="BuBaMeldung"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BuBaMeldungValue
		{
			get { return GetString(BuBaMeldungFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>Bemerkung</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Bemerkung</p>
		/// </remarks>
		public string Bemerkung
		{
			get { return GetNullableString(BemerkungFieldID); }
			set { this[BemerkungFieldID] = value; }
		}

		/// <summary>
		/// Gets the value of the <see cref="Bemerkung"/> field.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BemerkungValue
		{
			get { return GetString(BemerkungFieldID); }
		}

		/// <summary>
		/// Gets/sets the <strong>ZahlungStandard</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>ZahlungStandard</p>
		/// </remarks>
		public bool ZahlungStandard
		{
			// ZahlungStandard uses the same -1/0 flag encoding as Zahlung.
			get { return Convert.ToBoolean(GetInt16(ZahlungStandardFieldID)); }
			set { if (value) this[ZahlungStandardFieldID] = (Int16)(-1); else this[ZahlungStandardFieldID] = (Int16)0; }
		}

		/// <summary>
		/// Gets/sets the <strong>LastschriftStandard</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>LastschriftStandard</p>
		/// </remarks>
		public bool LastschriftStandard
		{
			// LastschriftStandard uses the same -1/0 flag encoding as Lastschrift.
			get { return Convert.ToBoolean(GetInt16(LastschriftStandardFieldID)); }
			set { if (value) this[LastschriftStandardFieldID] = (Int16)(-1); else this[LastschriftStandardFieldID] = (Int16)0; }
		}

		/// <summary>
		/// Gets/sets the <strong>Timestamp</strong> column value.
		/// </summary>
		/// <remarks>
		/// <p>Timestamp</p>
		/// </remarks>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row-version bytes are hidden from binding so that user interfaces do not show or
			// edit them.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns a type that represents item type of this class.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(BankverbindungenLItem); }
		}

		#endregion // Public Properties

		#region Public Methods

		/// <summary>
		/// Creates a new instance of the <strong>BankverbindungenLItem</strong> class and initializes it with the passed values.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLItem</b> class.</returns>
		public static BankverbindungenLItem Create(IEntityAdapter adapter, int iD, short mandant)
		{
			// The item is only built in memory with its key and adapter set; nothing is written to
			// the database here.
			BankverbindungenLItem bankVerbDet = new BankverbindungenLItem(iD, mandant);
			bankVerbDet.Adapter = adapter;
			return (bankVerbDet);
		}

		/// <summary>
		/// Fetch the <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BankverbindungenLItem Fetch(IEntityAdapter adapter, int iD, short mandant)
		{
			// The default read passes uncommittedSnapshot as false.
			return (Fetch(adapter, iD, mandant, false));
		}

		/// <summary>
		/// Fetch the <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <param name="uncommittedSnapshot">if set to <c>true</c> [uncommitted snapshot].</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BankverbindungenLItem Fetch(IEntityAdapter adapter, int iD, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns go into the clause; with only one of them the query would match
			// every row sharing that value.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return (Fetch(adapter, parameters));
		}

		/// <summary>
		/// Fetch the <b>BankverbindungenLItem</b> column values from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="parameters">Instance of the <see cref="QueryParameterList">QueryParameterList</see> class.</param>
		/// <returns>Returns an instance of the <b>BankverbindungenLItem</b> class or <b>null</b> if it could not be fetched.</returns>
		public static BankverbindungenLItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Returns null when no row matches the parameters.
			return (adapter.Fetch<BankverbindungenLItem>(parameters));
		}

		/// <summary>
		/// Deletes a <b>BankverbindungenLItem</b> from the database.
		/// </summary>
		/// <param name="adapter">Instance of <see cref="IEntityAdapter">IEntityAdapter</see>.</param>
		/// <param name="iD">Value assigned to the ID field.</param>
		/// <param name="mandant">Primary key value.</param>
		/// <returns>Returns <b>true</b> if successful or <b>false</b> otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, int iD, short mandant)
		{
			// A new item carrying only the key is enough to delete; the Timestamp is left unset.
			BankverbindungenLItem bankVerbDet = new BankverbindungenLItem(iD, mandant);
			// The result of TryDelete is reduced to a bool, so the detail of a failed delete is
			// not returned to the caller.
			bool success = adapter.TryDelete(bankVerbDet).IsSucceeded;
			return (success);
		}
		#endregion // Public Methods

		#region Data Operation Methods

		/// <summary>
		/// Left empty: this entity has no dependent child data to update.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion // Data Operation Methods
	} // BankverbindungenLItem entity item definition
} // Renlarex.OfficeLine.Data.Entities.Main namespace
