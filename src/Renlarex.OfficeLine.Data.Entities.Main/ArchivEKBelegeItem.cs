/*
 * Gives one archived row a typed face over the column-keyed field store inherited from EntityItem.
 * Each FieldID constant is the key that a getter passes to a base reader such as GetNullableInt32
 * or GetString, and that a setter passes to the indexer. Rows are addressed by the composite key
 * AenderungsNr, BelID and Mandant. Create builds an unsaved item bound to an adapter. Fetch turns
 * the key into a QueryParameterList and delegates to adapter.Fetch. Delete sends a key-only item
 * to adapter.TryDelete, and flag columns are held as shorts of -1 or 0 behind bool properties.
 */
using System;
using Renlarex.OfficeLine.Data;
using System.ComponentModel;



namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements a data represenation of the table ArchivEKBelege
	/// </summary>
	[Serializable()]
	public class ArchivEKBelegeItem  : EntityItem 
	{
		#region Field ID's
		/// <summary>
		/// Field IDs are the column names used as keys into the item's field store by every getter,
		/// setter and query parameter below; renaming one changes which column is read, written or
		/// filtered.
		/// </summary>
		public const string AenderungsNrFieldID = "AenderungsNr";
		/// <summary>
		/// Second part of the composite key; the key constructor sets it, and the key Fetch
		/// overload adds it as a clause parameter.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		/// <summary>
		/// Third key column, used with a short value by the key constructor and by both the Fetch
		/// and Delete overloads.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Apart from the three key columns, most columns are exposed twice: once as a nullable or
		/// string property with a setter, and once as a read-only ...Value property that reads the
		/// same key.
		/// </summary>
		public const string AenderungsdatumFieldID = "Aenderungsdatum";
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		public const string BelegartFieldID = "Belegart";
		public const string BelegjahrFieldID = "Belegjahr";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string PeriodeFieldID = "Periode";
		public const string BudgetperiodeFieldID = "Budgetperiode";
		/// <summary>
		/// The A0 group differs from the others: it alone has Empfaenger and Matchcode, and like A1
		/// it carries an AnsprechpartnerID column.
		/// </summary>
		public const string A0EmpfaengerFieldID = "A0Empfaenger";
		public const string A0AnredeFieldID = "A0Anrede";
		public const string A0Name1FieldID = "A0Name1";
		public const string A0Name2FieldID = "A0Name2";
		public const string A0AnsprechpartnerFieldID = "A0Ansprechpartner";
		public const string A0ZusatzFieldID = "A0Zusatz";
		public const string A0AnsprechpartnerIDFieldID = "A0AnsprechpartnerID";
		public const string A0MatchcodeFieldID = "A0Matchcode";
		public const string A0StrasseFieldID = "A0Strasse";
		public const string A0LandFieldID = "A0Land";
		public const string A0PLZFieldID = "A0PLZ";
		public const string A0OrtFieldID = "A0Ort";
		/// <summary>
		/// The A1 group adds AdressNr and AnsprechpartnerID; A2 to A4 further down carry neither
		/// and hold only the text columns.
		/// </summary>
		public const string A1AdressNrFieldID = "A1AdressNr";
		public const string A1AnredeFieldID = "A1Anrede";
		public const string A1Name1FieldID = "A1Name1";
		public const string A1Name2FieldID = "A1Name2";
		public const string A1AnsprechpartnerFieldID = "A1Ansprechpartner";
		public const string A1ZusatzFieldID = "A1Zusatz";
		public const string A1AnsprechpartnerIDFieldID = "A1AnsprechpartnerID";
		public const string A1StrasseFieldID = "A1Strasse";
		public const string A1LandFieldID = "A1Land";
		public const string A1PLZFieldID = "A1PLZ";
		public const string A1OrtFieldID = "A1Ort";
		public const string LieferantengruppeFieldID = "Lieferantengruppe";
		public const string RechnungsadresseFieldID = "Rechnungsadresse";
		public const string RechnungAnsprechpartnerIDFieldID = "RechnungAnsprechpartnerID";
		public const string RechnungVonFieldID = "RechnungVon";
		public const string RechnungVonAnsprechpartnerIDFieldID = "RechnungVonAnsprechpartnerID";
		public const string AbholadresseFieldID = "Abholadresse";
		public const string AbholadresseAnsprechpartnerIDFieldID = "AbholadresseAnsprechpartnerID";
		public const string FremdfertigerFieldID = "Fremdfertiger";
		public const string PreiskennzeichenFieldID = "Preiskennzeichen";
		public const string LieferwocheFieldID = "Lieferwoche";
		public const string LieferterminFieldID = "Liefertermin";
		public const string WKzFieldID = "WKz";
		public const string WKzKursFwFieldID = "WKzKursFw";
		public const string BearbeiterFieldID = "Bearbeiter";
		public const string KostenstelleFieldID = "Kostenstelle";
		public const string KostentraegerFieldID = "Kostentraeger";
		public const string SpracheFieldID = "Sprache";
		/// <summary>
		/// Rabatt1 to Rabatt3 repeat the same five suffixes, so a change to one group's column
		/// names should be mirrored in the other two.
		/// </summary>
		public const string Rabatt1FieldID = "Rabatt1";
		public const string Rabattbetrag1FieldID = "Rabattbetrag1";
		public const string Rabattbasis1FieldID = "Rabattbasis1";
		public const string RabattAbsolut1FieldID = "RabattAbsolut1";
		public const string Rabatttext1FieldID = "Rabatttext1";
		public const string Rabatt2FieldID = "Rabatt2";
		public const string Rabattbetrag2FieldID = "Rabattbetrag2";
		public const string Rabattbasis2FieldID = "Rabattbasis2";
		public const string RabattAbsolut2FieldID = "RabattAbsolut2";
		public const string Rabatttext2FieldID = "Rabatttext2";
		public const string Rabatt3FieldID = "Rabatt3";
		public const string Rabattbetrag3FieldID = "Rabattbetrag3";
		public const string Rabattbasis3FieldID = "Rabattbasis3";
		public const string RabattAbsolut3FieldID = "RabattAbsolut3";
		public const string Rabatttext3FieldID = "Rabatttext3";
		/// <summary>
		/// Kopftext and Fusstext each come in plain, HTML and RTF forms held in separate columns;
		/// nothing in this class keeps the three forms in step with one another.
		/// </summary>
		public const string KopftextFieldID = "Kopftext";
		public const string KopftextHTMLFieldID = "KopftextHTML";
		public const string KopftextRTFFieldID = "KopftextRTF";
		public const string FusstextFieldID = "Fusstext";
		public const string FusstextHTMLFieldID = "FusstextHTML";
		public const string FusstextRTFFieldID = "FusstextRTF";
		public const string FormularvarianteFieldID = "Formularvariante";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string ReferenzzeichenFieldID = "Referenzzeichen";
		public const string ZWInternEWFieldID = "ZWInternEW";
		public const string ZwischensummeFieldID = "Zwischensumme";
		public const string NettobetragFieldID = "Nettobetrag";
		public const string NettobetragEWFieldID = "NettobetragEW";
		public const string SteuerbetragFieldID = "Steuerbetrag";
		public const string BruttobetragFieldID = "Bruttobetrag";
		public const string BruttobetragEWFieldID = "BruttobetragEW";
		public const string BesteuerungFieldID = "Besteuerung";
		public const string LagerJobIDFieldID = "LagerJobID";
		public const string MemoFieldID = "Memo";
		public const string EULandFieldID = "EULand";
		public const string EUUStIDFieldID = "EUUStID";
		public const string A1BesteuerungFieldID = "A1Besteuerung";
		public const string WareneingangscodeFieldID = "Wareneingangscode";
		public const string StatusFieldID = "Status";
		public const string StatusSperreFieldID = "StatusSperre";
		public const string StatusBearbeiterFieldID = "StatusBearbeiter";
		public const string StatusDatumFieldID = "StatusDatum";
		public const string StatusStatistikFieldID = "StatusStatistik";
		public const string StatusStatistiklaufFieldID = "StatusStatistiklauf";
		public const string FibuTANFieldID = "FibuTAN";
		public const string JournalFieldID = "Journal";
		public const string DruckprozessFieldID = "Druckprozess";
		public const string LieferscheinFieldID = "Lieferschein";
		public const string VerkehrszweigFieldID = "Verkehrszweig";
		public const string GeschaeftsartFieldID = "Geschaeftsart";
		public const string LieferbedingungFieldID = "Lieferbedingung";
		public const string VersandFieldID = "Versand";
		/// <summary>
		/// ReferenzBelID is a plain nullable int column; this class does not check it against BelID
		/// or load the row it points to.
		/// </summary>
		public const string ReferenzBelIDFieldID = "ReferenzBelID";
		public const string ReferenzSteuerPeriodeFieldID = "ReferenzSteuerPeriode";
		public const string ZessionFieldID = "Zession";
		public const string ZessionDatumFieldID = "ZessionDatum";
		public const string ZessionarFieldID = "Zessionar";
		public const string SaveStatusFieldID = "SaveStatus";
		public const string AuswertungskennzeichenFieldID = "Auswertungskennzeichen";
		public const string A2AnredeFieldID = "A2Anrede";
		public const string A2Name1FieldID = "A2Name1";
		public const string A2Name2FieldID = "A2Name2";
		public const string A2AnsprechpartnerFieldID = "A2Ansprechpartner";
		public const string A2ZusatzFieldID = "A2Zusatz";
		public const string A2StrasseFieldID = "A2Strasse";
		public const string A2LandFieldID = "A2Land";
		public const string A2PLZFieldID = "A2PLZ";
		public const string A2OrtFieldID = "A2Ort";
		public const string A3AnredeFieldID = "A3Anrede";
		public const string A3Name1FieldID = "A3Name1";
		public const string A3Name2FieldID = "A3Name2";
		public const string A3AnsprechpartnerFieldID = "A3Ansprechpartner";
		public const string A3ZusatzFieldID = "A3Zusatz";
		public const string A3StrasseFieldID = "A3Strasse";
		public const string A3LandFieldID = "A3Land";
		public const string A3PLZFieldID = "A3PLZ";
		public const string A3OrtFieldID = "A3Ort";
		public const string A4AnredeFieldID = "A4Anrede";
		public const string A4Name1FieldID = "A4Name1";
		public const string A4Name2FieldID = "A4Name2";
		public const string A4AnsprechpartnerFieldID = "A4Ansprechpartner";
		public const string A4ZusatzFieldID = "A4Zusatz";
		public const string A4StrasseFieldID = "A4Strasse";
		public const string A4LandFieldID = "A4Land";
		public const string A4PLZFieldID = "A4PLZ";
		public const string A4OrtFieldID = "A4Ort";
		public const string RecalcBruttoFieldID = "RecalcBrutto";
		public const string XMLExportFieldID = "XMLExport";
		public const string XMLIstExportiertFieldID = "XMLIstExportiert";
		public const string BelegHerkunftFieldID = "BelegHerkunft";
		public const string VorIDFieldID = "VorID";
		public const string SteuertextFieldID = "Steuertext";
		public const string IstSammelbelegFieldID = "IstSammelbeleg";
		public const string BruttobetragNichtSkontierfaehigFieldID = "BruttobetragNichtSkontierfaehig";
		/// <summary>
		/// Last key in the list; the Timestamp property reads it as a byte array rather than as a
		/// scalar.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		#region Constructors
		/// <summary>
		/// Leaves every field, including the three key fields, unset; Create, Delete and the key
		/// Fetch path use the three-argument constructor instead.
		/// </summary>
		public ArchivEKBelegeItem() : base()
		{}

		/// <summary>
		/// Initializes a new instance of the ArchivEKBelegeItem class.
		/// </summary>
		public ArchivEKBelegeItem(int aenderungsNr, int belID, short mandant) : base()
		{
			// The key values go through the public setters, so they land in the field store by the
			// same indexer path as any later assignment.
			AenderungsNr = aenderungsNr;
			BelID = belID;
			Mandant = mandant;
		}
		/// <summary>
		/// Initializes a new instance of the ArchivEKBelegeItem class.
		/// </summary>
		public ArchivEKBelegeItem(ArchivEKBelegeItem source) : base()
		{
			// Copies the field values of source into this new instance through the base Clone.
			Clone(source);
		}
		#endregion
		#region Properties
		/// <summary>
		/// Part of the composite key, together with BelID and Mandant; used by Create, Fetch and
		/// Delete.
		/// </summary>
		public int AenderungsNr
		{
			// Read through the non-nullable Int32 reader with no nullable twin, since a key column
			// is expected to be present on every row.
			get { return GetInt32(AenderungsNrFieldID); }
			set { this[AenderungsNrFieldID] = value; }
		}
		
		/// <summary>
		/// Part of the composite key, together with AenderungsNr and Mandant.
		/// </summary>
		public int BelID
		{
			// Same pattern as AenderungsNr: a non-nullable int with a setter and no separate
			// ...Value property.
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}
		
		/// <summary>
		/// Part of the composite key; stored as a short, so the key overloads take a short for it.
		/// </summary>
		public short Mandant
		{
			// Read with GetInt16, so a value handed to the setter must fit a short; a caller
			// holding an int such as 5 casts it with (short)5 first.
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		
		/// <summary>
		/// Nullable date: assigning null passes null to the indexer, while the paired
		/// AenderungsdatumValue reads the same key through GetDateTime.
		/// </summary>
		public Nullable<DateTime> Aenderungsdatum 
		{
			get { return GetNullableDateTime(AenderungsdatumFieldID); }
			set { this[AenderungsdatumFieldID] = value; }
		}
		
		/// <summary>
		/// Each ...Value property reads the same column as its nullable counterpart but through the
		/// non-nullable getter; it is hidden from data binding and from the property browser so
		/// bound views show only the nullable form.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime AenderungsdatumValue
		{
			// No setter exists on any ...Value property, so writes to the column always go through
			// the nullable property above it.
			get { return GetDateTime(AenderungsdatumFieldID); }
		}
		
		/// <summary>
		/// For string columns both properties are typed string; the only difference between the
		/// pair is which base reader, GetNullableString or GetString, handles the stored value.
		/// </summary>
		public string Belegkennzeichen 
		{
			get { return GetNullableString(BelegkennzeichenFieldID); }
			set { this[BelegkennzeichenFieldID] = value; }
		}
		
		/// <summary>
		/// Same read-only pattern as AenderungsdatumValue, applied to the string column.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegkennzeichenValue
		{
			get { return GetString(BelegkennzeichenFieldID); }
		}
		
		public string Belegart 
		{
			get { return GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegartValue
		{
			get { return GetString(BelegartFieldID); }
		}
		
		/// <summary>
		/// Belegjahr is a short column, so it can only hold values from -32768 to 32767, and the
		/// setter takes Nullable&lt;short&gt;.
		/// </summary>
		public Nullable<short> Belegjahr 
		{
			get { return GetNullableInt16(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short BelegjahrValue
		{
			// Reads the short through GetInt16, the same reader the flag properties use, but
			// returns it as a number instead of converting it to bool.
			get { return GetInt16(BelegjahrFieldID); }
		}
		
		public Nullable<DateTime> Belegdatum 
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}
		
		/// <summary>
		/// Nullable int, so a document number up to 2147483647 fits; the paired BelegnummerValue
		/// reads it through GetInt32.
		/// </summary>
		public Nullable<int> Belegnummer 
		{
			get { return GetNullableInt32(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelegnummerValue
		{
			get { return GetInt32(BelegnummerFieldID); }
		}
		
		public string Matchcode 
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}
		
		/// <summary>
		/// Periode and Budgetperiode are separate int columns; setting one never changes the other.
		/// </summary>
		public Nullable<int> Periode 
		{
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int PeriodeValue
		{
			get { return GetInt32(PeriodeFieldID); }
		}
		
		public Nullable<int> Budgetperiode 
		{
			get { return GetNullableInt32(BudgetperiodeFieldID); }
			set { this[BudgetperiodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BudgetperiodeValue
		{
			get { return GetInt32(BudgetperiodeFieldID); }
		}
		
		/// <summary>
		/// First column of the A0 address block; every A0 text column uses the same
		/// GetNullableString and GetString pair.
		/// </summary>
		public string A0Empfaenger 
		{
			get { return GetNullableString(A0EmpfaengerFieldID); }
			set { this[A0EmpfaengerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0EmpfaengerValue
		{
			get { return GetString(A0EmpfaengerFieldID); }
		}
		
		public string A0Anrede 
		{
			get { return GetNullableString(A0AnredeFieldID); }
			set { this[A0AnredeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0AnredeValue
		{
			get { return GetString(A0AnredeFieldID); }
		}
		
		public string A0Name1 
		{
			get { return GetNullableString(A0Name1FieldID); }
			set { this[A0Name1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0Name1Value
		{
			get { return GetString(A0Name1FieldID); }
		}
		
		public string A0Name2 
		{
			get { return GetNullableString(A0Name2FieldID); }
			set { this[A0Name2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0Name2Value
		{
			get { return GetString(A0Name2FieldID); }
		}
		
		public string A0Ansprechpartner 
		{
			get { return GetNullableString(A0AnsprechpartnerFieldID); }
			set { this[A0AnsprechpartnerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0AnsprechpartnerValue
		{
			get { return GetString(A0AnsprechpartnerFieldID); }
		}
		
		public string A0Zusatz 
		{
			get { return GetNullableString(A0ZusatzFieldID); }
			set { this[A0ZusatzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0ZusatzValue
		{
			get { return GetString(A0ZusatzFieldID); }
		}
		
		/// <summary>
		/// The only numeric column in the A0 block; it is an int, while the block's names and
		/// address parts are strings.
		/// </summary>
		public Nullable<int> A0AnsprechpartnerID 
		{
			get { return GetNullableInt32(A0AnsprechpartnerIDFieldID); }
			set { this[A0AnsprechpartnerIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int A0AnsprechpartnerIDValue
		{
			get { return GetInt32(A0AnsprechpartnerIDFieldID); }
		}
		
		/// <summary>
		/// A0Matchcode is a separate column from the top-level Matchcode; the two are read and
		/// written independently.
		/// </summary>
		public string A0Matchcode 
		{
			get { return GetNullableString(A0MatchcodeFieldID); }
			set { this[A0MatchcodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0MatchcodeValue
		{
			get { return GetString(A0MatchcodeFieldID); }
		}
		
		public string A0Strasse 
		{
			get { return GetNullableString(A0StrasseFieldID); }
			set { this[A0StrasseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0StrasseValue
		{
			get { return GetString(A0StrasseFieldID); }
		}
		
		public string A0Land 
		{
			get { return GetNullableString(A0LandFieldID); }
			set { this[A0LandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0LandValue
		{
			get { return GetString(A0LandFieldID); }
		}
		
		public string A0PLZ 
		{
			get { return GetNullableString(A0PLZFieldID); }
			set { this[A0PLZFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0PLZValue
		{
			get { return GetString(A0PLZFieldID); }
		}
		
		public string A0Ort 
		{
			get { return GetNullableString(A0OrtFieldID); }
			set { this[A0OrtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A0OrtValue
		{
			get { return GetString(A0OrtFieldID); }
		}
		
		/// <summary>
		/// Numeric column at the head of the A1 block; the remaining A1 columns follow the A0
		/// layout except that A1 has no Empfaenger or Matchcode.
		/// </summary>
		public Nullable<int> A1AdressNr 
		{
			get { return GetNullableInt32(A1AdressNrFieldID); }
			set { this[A1AdressNrFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int A1AdressNrValue
		{
			get { return GetInt32(A1AdressNrFieldID); }
		}
		
		public string A1Anrede 
		{
			get { return GetNullableString(A1AnredeFieldID); }
			set { this[A1AnredeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1AnredeValue
		{
			get { return GetString(A1AnredeFieldID); }
		}
		
		public string A1Name1 
		{
			get { return GetNullableString(A1Name1FieldID); }
			set { this[A1Name1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1Name1Value
		{
			get { return GetString(A1Name1FieldID); }
		}
		
		public string A1Name2 
		{
			get { return GetNullableString(A1Name2FieldID); }
			set { this[A1Name2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1Name2Value
		{
			get { return GetString(A1Name2FieldID); }
		}
		
		public string A1Ansprechpartner 
		{
			get { return GetNullableString(A1AnsprechpartnerFieldID); }
			set { this[A1AnsprechpartnerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1AnsprechpartnerValue
		{
			get { return GetString(A1AnsprechpartnerFieldID); }
		}
		
		public string A1Zusatz 
		{
			get { return GetNullableString(A1ZusatzFieldID); }
			set { this[A1ZusatzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1ZusatzValue
		{
			get { return GetString(A1ZusatzFieldID); }
		}
		
		/// <summary>
		/// Same type and reader pair as A0AnsprechpartnerID, but stored under its own key, so the
		/// two blocks can point to different entries.
		/// </summary>
		public Nullable<int> A1AnsprechpartnerID 
		{
			get { return GetNullableInt32(A1AnsprechpartnerIDFieldID); }
			set { this[A1AnsprechpartnerIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int A1AnsprechpartnerIDValue
		{
			get { return GetInt32(A1AnsprechpartnerIDFieldID); }
		}
		
		public string A1Strasse 
		{
			get { return GetNullableString(A1StrasseFieldID); }
			set { this[A1StrasseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1StrasseValue
		{
			get { return GetString(A1StrasseFieldID); }
		}
		
		public string A1Land 
		{
			get { return GetNullableString(A1LandFieldID); }
			set { this[A1LandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1LandValue
		{
			get { return GetString(A1LandFieldID); }
		}
		
		public string A1PLZ 
		{
			get { return GetNullableString(A1PLZFieldID); }
			set { this[A1PLZFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1PLZValue
		{
			get { return GetString(A1PLZFieldID); }
		}
		
		public string A1Ort 
		{
			get { return GetNullableString(A1OrtFieldID); }
			set { this[A1OrtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A1OrtValue
		{
			get { return GetString(A1OrtFieldID); }
		}
		
		/// <summary>
		/// String column held between the address blocks and the invoice-address numbers below.
		/// </summary>
		public string Lieferantengruppe 
		{
			get { return GetNullableString(LieferantengruppeFieldID); }
			set { this[LieferantengruppeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LieferantengruppeValue
		{
			get { return GetString(LieferantengruppeFieldID); }
		}
		
		/// <summary>
		/// Rechnungsadresse, RechnungVon and Abholadresse each have a nullable int
		/// AnsprechpartnerID column beside them; RechnungVon itself is a string, while the other
		/// two are ints.
		/// </summary>
		public Nullable<int> Rechnungsadresse 
		{
			get { return GetNullableInt32(RechnungsadresseFieldID); }
			set { this[RechnungsadresseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RechnungsadresseValue
		{
			get { return GetInt32(RechnungsadresseFieldID); }
		}
		
		public Nullable<int> RechnungAnsprechpartnerID 
		{
			get { return GetNullableInt32(RechnungAnsprechpartnerIDFieldID); }
			set { this[RechnungAnsprechpartnerIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RechnungAnsprechpartnerIDValue
		{
			get { return GetInt32(RechnungAnsprechpartnerIDFieldID); }
		}
		
		/// <summary>
		/// Unlike Rechnungsadresse and Abholadresse, this column is typed string, so a numeric
		/// value assigned here is not converted by this class.
		/// </summary>
		public string RechnungVon 
		{
			get { return GetNullableString(RechnungVonFieldID); }
			set { this[RechnungVonFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RechnungVonValue
		{
			get { return GetString(RechnungVonFieldID); }
		}
		
		public Nullable<int> RechnungVonAnsprechpartnerID 
		{
			get { return GetNullableInt32(RechnungVonAnsprechpartnerIDFieldID); }
			set { this[RechnungVonAnsprechpartnerIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RechnungVonAnsprechpartnerIDValue
		{
			get { return GetInt32(RechnungVonAnsprechpartnerIDFieldID); }
		}
		
		public Nullable<int> Abholadresse 
		{
			get { return GetNullableInt32(AbholadresseFieldID); }
			set { this[AbholadresseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AbholadresseValue
		{
			get { return GetInt32(AbholadresseFieldID); }
		}
		
		public Nullable<int> AbholadresseAnsprechpartnerID 
		{
			get { return GetNullableInt32(AbholadresseAnsprechpartnerIDFieldID); }
			set { this[AbholadresseAnsprechpartnerIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int AbholadresseAnsprechpartnerIDValue
		{
			get { return GetInt32(AbholadresseAnsprechpartnerIDFieldID); }
		}
		
		public string Fremdfertiger 
		{
			get { return GetNullableString(FremdfertigerFieldID); }
			set { this[FremdfertigerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FremdfertigerValue
		{
			get { return GetString(FremdfertigerFieldID); }
		}
		
		/// <summary>
		/// Flag with no nullable form and no ...Value twin: the getter always goes through the
		/// non-nullable GetInt16, so the property yields only true or false.
		/// </summary>
		public bool Preiskennzeichen
		{
			// Convert.ToBoolean on the Int16 yields true for any nonzero value, not just -1.
			get { return Convert.ToBoolean(GetInt16(PreiskennzeichenFieldID)); }
			set 
			{ 
				// Flags are stored as a short column: true is written as -1 and false as 0. The
				// getter treats any nonzero value as true, so a stored 1 reads as true and is
				// written back as -1 on the next set. The same pattern holds for every bool
				// property in this class.
				if (value) this[PreiskennzeichenFieldID] = (short)-1;				
				else this[PreiskennzeichenFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Lieferwoche is an int column, independent of the Liefertermin date below; this class
		/// does not derive one from the other.
		/// </summary>
		public Nullable<int> Lieferwoche 
		{
			get { return GetNullableInt32(LieferwocheFieldID); }
			set { this[LieferwocheFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int LieferwocheValue
		{
			get { return GetInt32(LieferwocheFieldID); }
		}
		
		public Nullable<DateTime> Liefertermin 
		{
			get { return GetNullableDateTime(LieferterminFieldID); }
			set { this[LieferterminFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime LieferterminValue
		{
			get { return GetDateTime(LieferterminFieldID); }
		}
		
		/// <summary>
		/// Currency code column; its rate WKzKursFw follows as a separate double column.
		/// </summary>
		public string WKz 
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WKzValue
		{
			get { return GetString(WKzFieldID); }
		}
		
		/// <summary>
		/// Held as a double, unlike the money fields of this class, which are decimal.
		/// </summary>
		public Nullable<double> WKzKursFw 
		{
			// Because the rate is a double, decimal fractions such as 1.1 are held only
			// approximately, unlike the decimal amount columns.
			get { return GetNullableDouble(WKzKursFwFieldID); }
			set { this[WKzKursFwFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public double WKzKursFwValue
		{
			// Reads the same key through the non-nullable double reader.
			get { return GetDouble(WKzKursFwFieldID); }
		}
		
		/// <summary>
		/// Bearbeiter, Kostenstelle, Kostentraeger and Sprache are plain string columns following
		/// the usual pair pattern.
		/// </summary>
		public string Bearbeiter 
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BearbeiterValue
		{
			get { return GetString(BearbeiterFieldID); }
		}
		
		public string Kostenstelle 
		{
			get { return GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KostenstelleValue
		{
			get { return GetString(KostenstelleFieldID); }
		}
		
		public string Kostentraeger 
		{
			get { return GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KostentraegerValue
		{
			get { return GetString(KostentraegerFieldID); }
		}
		
		public string Sprache 
		{
			get { return GetNullableString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SpracheValue
		{
			get { return GetString(SpracheFieldID); }
		}
		
		/// <summary>
		/// Rabatt1 to Rabatt3 each come as a group of rate, amount, base, absolute flag and text;
		/// the three groups share the same types and storage rules.
		/// </summary>
		public Nullable<decimal> Rabatt1 
		{
			// Rate of the first Rabatt group; it is a decimal and is not linked here to
			// Rabattbetrag1 or Rabattbasis1.
			get { return GetNullableDecimal(Rabatt1FieldID); }
			set { this[Rabatt1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabatt1Value
		{
			get { return GetDecimal(Rabatt1FieldID); }
		}
		
		public Nullable<decimal> Rabattbetrag1 
		{
			// Amount column of group 1, stored apart from the rate; setting the rate to 10 and the
			// base to 200 leaves this column unchanged, since no arithmetic happens in this class.
			get { return GetNullableDecimal(Rabattbetrag1FieldID); }
			set { this[Rabattbetrag1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbetrag1Value
		{
			get { return GetDecimal(Rabattbetrag1FieldID); }
		}
		
		public Nullable<decimal> Rabattbasis1 
		{
			get { return GetNullableDecimal(Rabattbasis1FieldID); }
			set { this[Rabattbasis1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbasis1Value
		{
			get { return GetDecimal(Rabattbasis1FieldID); }
		}
		
		/// <summary>
		/// Stored as -1 or 0 like the other flags; any nonzero stored value reads as true.
		/// </summary>
		public bool RabattAbsolut1
		{
			// Same flag storage as Preiskennzeichen; a stored 1 and a stored -1 both read as true.
			get { return Convert.ToBoolean(GetInt16(RabattAbsolut1FieldID)); }
			set 
			{ 
				// The (short) cast matters: without it, -1 would reach the indexer boxed as an int
				// rather than an Int16, while the getter reads this column with GetInt16.
				if (value) this[RabattAbsolut1FieldID] = (short)-1;				
				else this[RabattAbsolut1FieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Text of group 1; as a string column it has both a GetNullableString property and a
		/// GetString twin.
		/// </summary>
		public string Rabatttext1 
		{
			get { return GetNullableString(Rabatttext1FieldID); }
			set { this[Rabatttext1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Rabatttext1Value
		{
			get { return GetString(Rabatttext1FieldID); }
		}
		
		public Nullable<decimal> Rabatt2 
		{
			get { return GetNullableDecimal(Rabatt2FieldID); }
			set { this[Rabatt2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabatt2Value
		{
			get { return GetDecimal(Rabatt2FieldID); }
		}
		
		public Nullable<decimal> Rabattbetrag2 
		{
			get { return GetNullableDecimal(Rabattbetrag2FieldID); }
			set { this[Rabattbetrag2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbetrag2Value
		{
			get { return GetDecimal(Rabattbetrag2FieldID); }
		}
		
		public Nullable<decimal> Rabattbasis2 
		{
			get { return GetNullableDecimal(Rabattbasis2FieldID); }
			set { this[Rabattbasis2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbasis2Value
		{
			get { return GetDecimal(Rabattbasis2FieldID); }
		}
		
		public bool RabattAbsolut2
		{
			// Group 2 flag, stored in its own column with the same -1 and 0 convention as the
			// group 1 flag.
			get { return Convert.ToBoolean(GetInt16(RabattAbsolut2FieldID)); }
			set 
			{ 
				if (value) this[RabattAbsolut2FieldID] = (short)-1;				
				else this[RabattAbsolut2FieldID] = (short)0;
			}
		}
		
		public string Rabatttext2 
		{
			get { return GetNullableString(Rabatttext2FieldID); }
			set { this[Rabatttext2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Rabatttext2Value
		{
			get { return GetString(Rabatttext2FieldID); }
		}
		
		public Nullable<decimal> Rabatt3 
		{
			get { return GetNullableDecimal(Rabatt3FieldID); }
			set { this[Rabatt3FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabatt3Value
		{
			get { return GetDecimal(Rabatt3FieldID); }
		}
		
		public Nullable<decimal> Rabattbetrag3 
		{
			get { return GetNullableDecimal(Rabattbetrag3FieldID); }
			set { this[Rabattbetrag3FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbetrag3Value
		{
			get { return GetDecimal(Rabattbetrag3FieldID); }
		}
		
		public Nullable<decimal> Rabattbasis3 
		{
			get { return GetNullableDecimal(Rabattbasis3FieldID); }
			set { this[Rabattbasis3FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbasis3Value
		{
			get { return GetDecimal(Rabattbasis3FieldID); }
		}
		
		public bool RabattAbsolut3
		{
			// Group 3 flag; the three RabattAbsolut flags are independent, so setting one leaves
			// the others unchanged.
			get { return Convert.ToBoolean(GetInt16(RabattAbsolut3FieldID)); }
			set 
			{ 
				if (value) this[RabattAbsolut3FieldID] = (short)-1;				
				else this[RabattAbsolut3FieldID] = (short)0;
			}
		}
		
		public string Rabatttext3 
		{
			get { return GetNullableString(Rabatttext3FieldID); }
			set { this[Rabatttext3FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Rabatttext3Value
		{
			get { return GetString(Rabatttext3FieldID); }
		}
		
		/// <summary>
		/// Plain-text form of the header text; KopftextHTML and KopftextRTF are separate columns
		/// and are not regenerated when this one changes.
		/// </summary>
		public string Kopftext 
		{
			get { return GetNullableString(KopftextFieldID); }
			set { this[KopftextFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KopftextValue
		{
			get { return GetString(KopftextFieldID); }
		}
		
		public string KopftextHTML 
		{
			get { return GetNullableString(KopftextHTMLFieldID); }
			set { this[KopftextHTMLFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KopftextHTMLValue
		{
			get { return GetString(KopftextHTMLFieldID); }
		}
		
		public string KopftextRTF 
		{
			get { return GetNullableString(KopftextRTFFieldID); }
			set { this[KopftextRTFFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KopftextRTFValue
		{
			get { return GetString(KopftextRTFFieldID); }
		}
		
		/// <summary>
		/// Footer text in its plain form, paired with HTML and RTF columns in the same way as
		/// Kopftext.
		/// </summary>
		public string Fusstext 
		{
			get { return GetNullableString(FusstextFieldID); }
			set { this[FusstextFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FusstextValue
		{
			get { return GetString(FusstextFieldID); }
		}
		
		public string FusstextHTML 
		{
			get { return GetNullableString(FusstextHTMLFieldID); }
			set { this[FusstextHTMLFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FusstextHTMLValue
		{
			get { return GetString(FusstextHTMLFieldID); }
		}
		
		public string FusstextRTF 
		{
			get { return GetNullableString(FusstextRTFFieldID); }
			set { this[FusstextRTFFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FusstextRTFValue
		{
			get { return GetString(FusstextRTFFieldID); }
		}
		
		/// <summary>
		/// String columns for form variant and reference values follow, each with its own nullable
		/// and non-nullable pair.
		/// </summary>
		public string Formularvariante 
		{
			get { return GetNullableString(FormularvarianteFieldID); }
			set { this[FormularvarianteFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string FormularvarianteValue
		{
			get { return GetString(FormularvarianteFieldID); }
		}
		
		public string Referenznummer 
		{
			get { return GetNullableString(ReferenznummerFieldID); }
			set { this[ReferenznummerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ReferenznummerValue
		{
			get { return GetString(ReferenznummerFieldID); }
		}
		
		public string Referenzzeichen 
		{
			get { return GetNullableString(ReferenzzeichenFieldID); }
			set { this[ReferenzzeichenFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ReferenzzeichenValue
		{
			get { return GetString(ReferenzzeichenFieldID); }
		}
		
		/// <summary>
		/// Money fields in this class are decimal; those ending in EW are separate columns from the
		/// plain amounts and are not derived from them here.
		/// </summary>
		public Nullable<decimal> ZWInternEW 
		{
			// Decimal column with the EW suffix; it is neither read from nor written to by any
			// other property of this class.
			get { return GetNullableDecimal(ZWInternEWFieldID); }
			set { this[ZWInternEWFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZWInternEWValue
		{
			get { return GetDecimal(ZWInternEWFieldID); }
		}
		
		public Nullable<decimal> Zwischensumme 
		{
			get { return GetNullableDecimal(ZwischensummeFieldID); }
			set { this[ZwischensummeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensummeValue
		{
			get { return GetDecimal(ZwischensummeFieldID); }
		}
		
		/// <summary>
		/// Nettobetrag and NettobetragEW are two distinct keys; assigning one does not update the
		/// other.
		/// </summary>
		public Nullable<decimal> Nettobetrag 
		{
			get { return GetNullableDecimal(NettobetragFieldID); }
			set { this[NettobetragFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal NettobetragValue
		{
			get { return GetDecimal(NettobetragFieldID); }
		}
		
		public Nullable<decimal> NettobetragEW 
		{
			get { return GetNullableDecimal(NettobetragEWFieldID); }
			set { this[NettobetragEWFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal NettobetragEWValue
		{
			get { return GetDecimal(NettobetragEWFieldID); }
		}
		
		public Nullable<decimal> Steuerbetrag 
		{
			get { return GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal SteuerbetragValue
		{
			get { return GetDecimal(SteuerbetragFieldID); }
		}
		
		/// <summary>
		/// Bruttobetrag is stored, not computed: setting Nettobetrag to 100 and Steuerbetrag to 19
		/// leaves Bruttobetrag at whatever value it held before.
		/// </summary>
		public Nullable<decimal> Bruttobetrag 
		{
			get { return GetNullableDecimal(BruttobetragFieldID); }
			set { this[BruttobetragFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BruttobetragValue
		{
			get { return GetDecimal(BruttobetragFieldID); }
		}
		
		public Nullable<decimal> BruttobetragEW 
		{
			get { return GetNullableDecimal(BruttobetragEWFieldID); }
			set { this[BruttobetragEWFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BruttobetragEWValue
		{
			get { return GetDecimal(BruttobetragEWFieldID); }
		}
		
		/// <summary>
		/// Besteuerung is a nullable short holding a numeric value, unlike A1Besteuerung below,
		/// which this class exposes as a bool flag.
		/// </summary>
		public Nullable<short> Besteuerung 
		{
			get { return GetNullableInt16(BesteuerungFieldID); }
			set { this[BesteuerungFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short BesteuerungValue
		{
			get { return GetInt16(BesteuerungFieldID); }
		}
		
		/// <summary>
		/// Nullable int column holding an ID value; this class does not load the entry it refers
		/// to.
		/// </summary>
		public Nullable<int> LagerJobID 
		{
			get { return GetNullableInt32(LagerJobIDFieldID); }
			set { this[LagerJobIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int LagerJobIDValue
		{
			get { return GetInt32(LagerJobIDFieldID); }
		}
		
		public string Memo 
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}
		
		public string EULand 
		{
			get { return GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EULandValue
		{
			get { return GetString(EULandFieldID); }
		}
		
		public string EUUStID 
		{
			get { return GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EUUStIDValue
		{
			get { return GetString(EUUStIDFieldID); }
		}
		
		/// <summary>
		/// Flag stored as a short of -1 or 0, though its name resembles the numeric Besteuerung
		/// column above.
		/// </summary>
		public bool A1Besteuerung
		{
			get { return Convert.ToBoolean(GetInt16(A1BesteuerungFieldID)); }
			set 
			{ 
				if (value) this[A1BesteuerungFieldID] = (short)-1;				
				else this[A1BesteuerungFieldID] = (short)0;
			}
		}
		
		public Nullable<short> Wareneingangscode 
		{
			get { return GetNullableInt16(WareneingangscodeFieldID); }
			set { this[WareneingangscodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short WareneingangscodeValue
		{
			get { return GetInt16(WareneingangscodeFieldID); }
		}
		
		/// <summary>
		/// Status is a numeric short, while the related StatusSperre and StatusStatistiklauf
		/// columns are bool flags; StatusBearbeiter and StatusDatum are a string and a date.
		/// </summary>
		public Nullable<short> Status 
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}
		
		/// <summary>
		/// Setting this flag changes no other Status column; StatusDatum and StatusBearbeiter keep
		/// their values unless set separately.
		/// </summary>
		public bool StatusSperre
		{
			get { return Convert.ToBoolean(GetInt16(StatusSperreFieldID)); }
			set 
			{ 
				if (value) this[StatusSperreFieldID] = (short)-1;				
				else this[StatusSperreFieldID] = (short)0;
			}
		}
		
		public string StatusBearbeiter 
		{
			get { return GetNullableString(StatusBearbeiterFieldID); }
			set { this[StatusBearbeiterFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string StatusBearbeiterValue
		{
			get { return GetString(StatusBearbeiterFieldID); }
		}
		
		public Nullable<DateTime> StatusDatum 
		{
			get { return GetNullableDateTime(StatusDatumFieldID); }
			set { this[StatusDatumFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime StatusDatumValue
		{
			get { return GetDateTime(StatusDatumFieldID); }
		}
		
		public Nullable<int> StatusStatistik 
		{
			get { return GetNullableInt32(StatusStatistikFieldID); }
			set { this[StatusStatistikFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int StatusStatistikValue
		{
			get { return GetInt32(StatusStatistikFieldID); }
		}
		
		/// <summary>
		/// Flag column beside the nullable int StatusStatistik; the two are stored under separate
		/// keys.
		/// </summary>
		public bool StatusStatistiklauf
		{
			get { return Convert.ToBoolean(GetInt16(StatusStatistiklaufFieldID)); }
			set 
			{ 
				if (value) this[StatusStatistiklaufFieldID] = (short)-1;				
				else this[StatusStatistiklaufFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Nullable int column; FibuTANValue reads the same key with GetInt32.
		/// </summary>
		public Nullable<int> FibuTAN 
		{
			get { return GetNullableInt32(FibuTANFieldID); }
			set { this[FibuTANFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int FibuTANValue
		{
			get { return GetInt32(FibuTANFieldID); }
		}
		
		/// <summary>
		/// Journal is a short column, so the setter takes Nullable&lt;short&gt;.
		/// </summary>
		public Nullable<short> Journal 
		{
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short JournalValue
		{
			get { return GetInt16(JournalFieldID); }
		}
		
		public Nullable<int> Druckprozess 
		{
			get { return GetNullableInt32(DruckprozessFieldID); }
			set { this[DruckprozessFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int DruckprozessValue
		{
			get { return GetInt32(DruckprozessFieldID); }
		}
		
		/// <summary>
		/// Lieferschein, Verkehrszweig, Geschaeftsart, Lieferbedingung and Versand are all string
		/// columns with the standard read pair.
		/// </summary>
		public string Lieferschein 
		{
			get { return GetNullableString(LieferscheinFieldID); }
			set { this[LieferscheinFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LieferscheinValue
		{
			get { return GetString(LieferscheinFieldID); }
		}
		
		public string Verkehrszweig 
		{
			get { return GetNullableString(VerkehrszweigFieldID); }
			set { this[VerkehrszweigFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VerkehrszweigValue
		{
			get { return GetString(VerkehrszweigFieldID); }
		}
		
		public string Geschaeftsart 
		{
			get { return GetNullableString(GeschaeftsartFieldID); }
			set { this[GeschaeftsartFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string GeschaeftsartValue
		{
			get { return GetString(GeschaeftsartFieldID); }
		}
		
		public string Lieferbedingung 
		{
			get { return GetNullableString(LieferbedingungFieldID); }
			set { this[LieferbedingungFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LieferbedingungValue
		{
			get { return GetString(LieferbedingungFieldID); }
		}
		
		public string Versand 
		{
			get { return GetNullableString(VersandFieldID); }
			set { this[VersandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VersandValue
		{
			get { return GetString(VersandFieldID); }
		}
		
		/// <summary>
		/// ReferenzBelID and ReferenzSteuerPeriode are nullable ints; neither is compared to BelID
		/// or Periode here.
		/// </summary>
		public Nullable<int> ReferenzBelID 
		{
			get { return GetNullableInt32(ReferenzBelIDFieldID); }
			set { this[ReferenzBelIDFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int ReferenzBelIDValue
		{
			get { return GetInt32(ReferenzBelIDFieldID); }
		}
		
		public Nullable<int> ReferenzSteuerPeriode 
		{
			get { return GetNullableInt32(ReferenzSteuerPeriodeFieldID); }
			set { this[ReferenzSteuerPeriodeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int ReferenzSteuerPeriodeValue
		{
			get { return GetInt32(ReferenzSteuerPeriodeFieldID); }
		}
		
		/// <summary>
		/// Zession, ZessionDatum and Zessionar form three columns of different types: a short, a
		/// date and a string.
		/// </summary>
		public Nullable<short> Zession 
		{
			get { return GetNullableInt16(ZessionFieldID); }
			set { this[ZessionFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ZessionValue
		{
			get { return GetInt16(ZessionFieldID); }
		}
		
		public Nullable<DateTime> ZessionDatum 
		{
			get { return GetNullableDateTime(ZessionDatumFieldID); }
			set { this[ZessionDatumFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime ZessionDatumValue
		{
			get { return GetDateTime(ZessionDatumFieldID); }
		}
		
		public string Zessionar 
		{
			get { return GetNullableString(ZessionarFieldID); }
			set { this[ZessionarFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ZessionarValue
		{
			get { return GetString(ZessionarFieldID); }
		}
		
		/// <summary>
		/// Nullable int column; this class writes to it only through this property.
		/// </summary>
		public Nullable<int> SaveStatus 
		{
			get { return GetNullableInt32(SaveStatusFieldID); }
			set { this[SaveStatusFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public int SaveStatusValue
		{
			get { return GetInt32(SaveStatusFieldID); }
		}
		
		public string Auswertungskennzeichen 
		{
			get { return GetNullableString(AuswertungskennzeichenFieldID); }
			set { this[AuswertungskennzeichenFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AuswertungskennzeichenValue
		{
			get { return GetString(AuswertungskennzeichenFieldID); }
		}
		
		/// <summary>
		/// Start of the A2 block, which has only the text columns Anrede to Ort and no ID or
		/// matchcode column.
		/// </summary>
		public string A2Anrede 
		{
			get { return GetNullableString(A2AnredeFieldID); }
			set { this[A2AnredeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2AnredeValue
		{
			get { return GetString(A2AnredeFieldID); }
		}
		
		public string A2Name1 
		{
			get { return GetNullableString(A2Name1FieldID); }
			set { this[A2Name1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2Name1Value
		{
			get { return GetString(A2Name1FieldID); }
		}
		
		public string A2Name2 
		{
			get { return GetNullableString(A2Name2FieldID); }
			set { this[A2Name2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2Name2Value
		{
			get { return GetString(A2Name2FieldID); }
		}
		
		public string A2Ansprechpartner 
		{
			get { return GetNullableString(A2AnsprechpartnerFieldID); }
			set { this[A2AnsprechpartnerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2AnsprechpartnerValue
		{
			get { return GetString(A2AnsprechpartnerFieldID); }
		}
		
		public string A2Zusatz 
		{
			get { return GetNullableString(A2ZusatzFieldID); }
			set { this[A2ZusatzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2ZusatzValue
		{
			get { return GetString(A2ZusatzFieldID); }
		}
		
		public string A2Strasse 
		{
			get { return GetNullableString(A2StrasseFieldID); }
			set { this[A2StrasseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2StrasseValue
		{
			get { return GetString(A2StrasseFieldID); }
		}
		
		public string A2Land 
		{
			get { return GetNullableString(A2LandFieldID); }
			set { this[A2LandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2LandValue
		{
			get { return GetString(A2LandFieldID); }
		}
		
		public string A2PLZ 
		{
			get { return GetNullableString(A2PLZFieldID); }
			set { this[A2PLZFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2PLZValue
		{
			get { return GetString(A2PLZFieldID); }
		}
		
		public string A2Ort 
		{
			get { return GetNullableString(A2OrtFieldID); }
			set { this[A2OrtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A2OrtValue
		{
			get { return GetString(A2OrtFieldID); }
		}
		
		/// <summary>
		/// A3 block, with the same nine string columns as A2, stored under A3-prefixed keys.
		/// </summary>
		public string A3Anrede 
		{
			get { return GetNullableString(A3AnredeFieldID); }
			set { this[A3AnredeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3AnredeValue
		{
			get { return GetString(A3AnredeFieldID); }
		}
		
		public string A3Name1 
		{
			get { return GetNullableString(A3Name1FieldID); }
			set { this[A3Name1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3Name1Value
		{
			get { return GetString(A3Name1FieldID); }
		}
		
		public string A3Name2 
		{
			get { return GetNullableString(A3Name2FieldID); }
			set { this[A3Name2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3Name2Value
		{
			get { return GetString(A3Name2FieldID); }
		}
		
		public string A3Ansprechpartner 
		{
			get { return GetNullableString(A3AnsprechpartnerFieldID); }
			set { this[A3AnsprechpartnerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3AnsprechpartnerValue
		{
			get { return GetString(A3AnsprechpartnerFieldID); }
		}
		
		public string A3Zusatz 
		{
			get { return GetNullableString(A3ZusatzFieldID); }
			set { this[A3ZusatzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3ZusatzValue
		{
			get { return GetString(A3ZusatzFieldID); }
		}
		
		public string A3Strasse 
		{
			get { return GetNullableString(A3StrasseFieldID); }
			set { this[A3StrasseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3StrasseValue
		{
			get { return GetString(A3StrasseFieldID); }
		}
		
		public string A3Land 
		{
			get { return GetNullableString(A3LandFieldID); }
			set { this[A3LandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3LandValue
		{
			get { return GetString(A3LandFieldID); }
		}
		
		public string A3PLZ 
		{
			get { return GetNullableString(A3PLZFieldID); }
			set { this[A3PLZFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3PLZValue
		{
			get { return GetString(A3PLZFieldID); }
		}
		
		public string A3Ort 
		{
			get { return GetNullableString(A3OrtFieldID); }
			set { this[A3OrtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A3OrtValue
		{
			get { return GetString(A3OrtFieldID); }
		}
		
		/// <summary>
		/// A4 block, again the same nine string columns as A2 and A3.
		/// </summary>
		public string A4Anrede 
		{
			get { return GetNullableString(A4AnredeFieldID); }
			set { this[A4AnredeFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4AnredeValue
		{
			get { return GetString(A4AnredeFieldID); }
		}
		
		public string A4Name1 
		{
			get { return GetNullableString(A4Name1FieldID); }
			set { this[A4Name1FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4Name1Value
		{
			get { return GetString(A4Name1FieldID); }
		}
		
		public string A4Name2 
		{
			get { return GetNullableString(A4Name2FieldID); }
			set { this[A4Name2FieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4Name2Value
		{
			get { return GetString(A4Name2FieldID); }
		}
		
		public string A4Ansprechpartner 
		{
			get { return GetNullableString(A4AnsprechpartnerFieldID); }
			set { this[A4AnsprechpartnerFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4AnsprechpartnerValue
		{
			get { return GetString(A4AnsprechpartnerFieldID); }
		}
		
		public string A4Zusatz 
		{
			get { return GetNullableString(A4ZusatzFieldID); }
			set { this[A4ZusatzFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4ZusatzValue
		{
			get { return GetString(A4ZusatzFieldID); }
		}
		
		public string A4Strasse 
		{
			get { return GetNullableString(A4StrasseFieldID); }
			set { this[A4StrasseFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4StrasseValue
		{
			get { return GetString(A4StrasseFieldID); }
		}
		
		public string A4Land 
		{
			get { return GetNullableString(A4LandFieldID); }
			set { this[A4LandFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4LandValue
		{
			get { return GetString(A4LandFieldID); }
		}
		
		public string A4PLZ 
		{
			get { return GetNullableString(A4PLZFieldID); }
			set { this[A4PLZFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4PLZValue
		{
			get { return GetString(A4PLZFieldID); }
		}
		
		public string A4Ort 
		{
			get { return GetNullableString(A4OrtFieldID); }
			set { this[A4OrtFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string A4OrtValue
		{
			get { return GetString(A4OrtFieldID); }
		}
		
		/// <summary>
		/// Stored as -1 or 0; the getter reads any nonzero value as true.
		/// </summary>
		public bool RecalcBrutto
		{
			get { return Convert.ToBoolean(GetInt16(RecalcBruttoFieldID)); }
			set 
			{ 
				if (value) this[RecalcBruttoFieldID] = (short)-1;				
				else this[RecalcBruttoFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// XMLExport and XMLIstExportiert are separate flag columns; setting one to true leaves the
		/// other untouched.
		/// </summary>
		public bool XMLExport
		{
			get { return Convert.ToBoolean(GetInt16(XMLExportFieldID)); }
			set 
			{ 
				if (value) this[XMLExportFieldID] = (short)-1;				
				else this[XMLExportFieldID] = (short)0;
			}
		}
		
		public bool XMLIstExportiert
		{
			get { return Convert.ToBoolean(GetInt16(XMLIstExportiertFieldID)); }
			set 
			{ 
				if (value) this[XMLIstExportiertFieldID] = (short)-1;				
				else this[XMLIstExportiertFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Nullable short column with the usual read-only BelegHerkunftValue twin.
		/// </summary>
		public Nullable<short> BelegHerkunft 
		{
			get { return GetNullableInt16(BelegHerkunftFieldID); }
			set { this[BelegHerkunftFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public short BelegHerkunftValue
		{
			get { return GetInt16(BelegHerkunftFieldID); }
		}
		
		/// <summary>
		/// Unlike most columns, VorID is exposed only as a non-nullable int and has no separate
		/// ...Value property.
		/// </summary>
		public int VorID 
		{
			// Read with the non-nullable GetInt32 reader, and the setter accepts only an int, so
			// null cannot be assigned through this property.
			get { return GetInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
		}
		
		/// <summary>
		/// String column; Steuertext is independent of the numeric Besteuerung and Steuerbetrag
		/// columns.
		/// </summary>
		public string Steuertext 
		{
			get { return GetNullableString(SteuertextFieldID); }
			set { this[SteuertextFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SteuertextValue
		{
			get { return GetString(SteuertextFieldID); }
		}
		
		/// <summary>
		/// Stored as -1 or 0; the getter reads any nonzero value as true.
		/// </summary>
		public bool IstSammelbeleg
		{
			get { return Convert.ToBoolean(GetInt16(IstSammelbelegFieldID)); }
			set 
			{ 
				if (value) this[IstSammelbelegFieldID] = (short)-1;				
				else this[IstSammelbelegFieldID] = (short)0;
			}
		}
		
		/// <summary>
		/// Decimal column stored apart from Bruttobetrag; this class does not derive one from the
		/// other.
		/// </summary>
		public Nullable<decimal> BruttobetragNichtSkontierfaehig 
		{
			get { return GetNullableDecimal(BruttobetragNichtSkontierfaehigFieldID); }
			set { this[BruttobetragNichtSkontierfaehigFieldID] = value; }
		}
		
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BruttobetragNichtSkontierfaehigValue
		{
			get { return GetDecimal(BruttobetragNichtSkontierfaehigFieldID); }
		}
		
		/// <summary>
		/// Raw row version bytes; hidden from data binding and the property browser, and returned
		/// as the byte array from the field store.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[]  Timestamp
		{
			// The setter passes the given array to the indexer as it is, and the getter returns
			// what GetBytes yields for this key.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		
		/// <summary>
		/// Reports this class as the entity type so generic adapter code maps the item to its
		/// table.
		/// </summary>
		public override Type EntityType { get { return typeof(ArchivEKBelegeItem); } } 		
		#endregion
		#region Create
		/// <summary>
		/// Creates the item in memory and attaches the adapter; nothing is read from or written to
		/// the store here.
		/// </summary>
		public static ArchivEKBelegeItem Create(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant)
		{
			// Builds the item through the key constructor, so only AenderungsNr, BelID and Mandant
			// are set on the result.
			ArchivEKBelegeItem item = new ArchivEKBelegeItem(aenderungsNr, belID, mandant);
			// The adapter is set after construction so that later operations on this item go
			// through the same adapter the caller supplied.
			item.Adapter = adapter;
			// The returned item exists only in memory; saving it is left to the adapter, outside
			// this method.
			return item;
		}
		#endregion
		#region Fetch
		/// <summary>
		/// Convenience overload for the common case that passes the key straight through to the
		/// five-argument Fetch.
		/// </summary>
		public static ArchivEKBelegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant)
		{
			return Fetch(adapter, aenderungsNr, belID, mandant, false);
		}
		
		/// <summary>
		/// The three values AenderungsNr, BelID and Mandant together form the key; all three must
		/// be given to address one archived version of a document.
		/// </summary>
		public static ArchivEKBelegeItem Fetch(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, bool uncommittedSnapshot)
		{
			// A fresh parameter list per call, so clauses from one fetch never carry over into
			// another.
			QueryParameterList parameters = new QueryParameterList();
			// Set before the clause parameters are added so the whole query carries the snapshot
			// setting; the two-argument-short overload above passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Each clause is keyed by the FieldID constant, so the column names here must match
			// those the getters and setters use.
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			// Mandant is added as a short, matching the type its property reads with GetInt16.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			// Hands the filled list to the general overload below, which does the adapter call and
			// the cast.
			return Fetch(adapter, parameters); 
		}
		
		
		/// <summary>
		/// Also usable directly with a caller-built parameter list, for example one filtering on
		/// columns other than the three key fields.
		/// </summary>
		public static ArchivEKBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The cast relies on the adapter returning an ArchivEKBelegeItem for this generic type
			// argument.
			return (ArchivEKBelegeItem)adapter.Fetch<ArchivEKBelegeItem>(parameters);
		}
		#endregion
		#region Delete
		/// <summary>
		/// Returns the adapter's success flag rather than throwing, so callers check the bool to
		/// learn whether the delete went through.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int aenderungsNr, int belID, short mandant)
		{
			// Only the composite key is set here; every other field of this item stays unset.
			ArchivEKBelegeItem item = new ArchivEKBelegeItem(aenderungsNr, belID, mandant);
			// Deletes by key alone: the throwaway item carries only the three key fields, so no
			// other field or Timestamp value takes part in the delete. The outcome comes back as a
			// bool from IsSucceeded.
			return adapter.TryDelete(item).IsSucceeded; 
		}
		#endregion
		#region Update from child entities
		/// <summary>
		/// This entity takes no data over from child entities; the override is empty.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
