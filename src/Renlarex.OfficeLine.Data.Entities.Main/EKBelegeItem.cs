/*
 * Maps one record of the EKBelege table onto typed C# properties, storing everything in the
 * key-value storage inherited from EntityItem. Each column has a string key constant. Each
 * property reads its key through a typed base getter and writes it through the base indexer. Most
 * columns come as a pair: a settable nullable property, and a read-only ...Value twin that reads
 * the same key through the non-nullable getter and is hidden from designers and binding. Flag
 * columns are exposed as bool over a stored short. The static Create, Fetch and Delete methods
 * bind the composite key (Mandant, BelID) to an IEntityAdapter, and the adapter does the actual
 * loading and deleting.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents both the Entity and the Object
	/// <para>Wraps the records in the EKBelege table.</para>
	/// </summary>
	[Serializable]
	public class EKBelegeItem : EntityItem
	{
	
		/// <summary>
		/// Leaves every column unset, so what a non-nullable property such as BelID or VorID
		/// returns on an item built this way depends entirely on how the base getters treat a key
		/// that was never written.
		/// </summary>
		public EKBelegeItem() {}
		/// <summary>
		/// Sets only the two key columns and nothing else. Create and Delete both build their items
		/// through this constructor, so such an item carries the composite key and no other data
		/// until something fills it in.
		/// </summary>
		public EKBelegeItem(short mandant, int belID)
		{
			// Mandant and BelID are written into separate slots, so the order of these two
			// assignments does not matter; together they are the pair that Fetch later filters on.
			this.Mandant = mandant;
			this.BelID = belID;
		}

		/// <summary>
		/// Initializes a new entity using values from the specified entity.
		/// </summary>
		/// <param name="source"></param>
		public EKBelegeItem(EKBelegeItem source)
		{
			// Clone runs first and BelID is overwritten afterwards; swapping these two lines would
			// let the source's BelID survive in the copy. For a source keyed (Mandant 1, BelID
			// 4711), the new item ends up keyed (1, 0) and keeps whatever else Clone took over.
			this.Clone(source);
			// Only BelID is reset; Mandant stays as copied, so the new item belongs to the same
			// Mandant as its source but no longer repeats the source's BelID.
			this.BelID = 0;
		}
		#region Fields
		/// <summary>
		/// Each constant is the key under which the base indexer and getters store one column, and
		/// Fetch also passes the key constants to AddClauseParameter as clause names. Changing a
		/// constant's string changes which slot the matching property reads and writes, so the
		/// string has to stay equal to the key the record data is actually stored under.
		/// </summary>
		public const string BelIDFieldID = "BelID";
		public const string MandantFieldID = "Mandant";
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		public const string BelegartFieldID = "Belegart";
		public const string BelegjahrFieldID = "Belegjahr";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string MatchcodeFieldID = "Matchcode";
		public const string PeriodeFieldID = "Periode";
		public const string BudgetperiodeFieldID = "Budgetperiode";
		/// <summary>
		/// The A0 group holds ten string keys plus A0AnsprechpartnerID. It is the only address
		/// group with Empfaenger and Matchcode keys.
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
		/// The A1 group starts with A1AdressNr, where A0 has Empfaenger and Matchcode. Like A0, it
		/// has an AnsprechpartnerID key, which the A2 to A4 groups lack.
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
		/// <summary>
		/// Rechnungsadresse, RechnungVon and Abholadresse each come with their own
		/// AnsprechpartnerID key. Every pair is stored independently, and no code in this class
		/// links one to the other.
		/// </summary>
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
		/// Three discount groups share one layout of five keys each, numbered 1 to 3: Rabatt,
		/// Rabattbetrag, Rabattbasis, RabattAbsolut and Rabatttext. Code copied from one group has
		/// to change every numeric suffix, or it will read or write the wrong group.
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
		/// Kopftext and Fusstext each have three keys: plain, HTML and RTF. The three are separate
		/// slots, so writing one form leaves the other two as they were.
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
		public const string ReferenzBelIDFieldID = "ReferenzBelID";
		public const string ReferenzSteuerPeriodeFieldID = "ReferenzSteuerPeriode";
		public const string ZessionFieldID = "Zession";
		public const string ZessionDatumFieldID = "ZessionDatum";
		public const string ZessionarFieldID = "Zessionar";
		public const string SaveStatusFieldID = "SaveStatus";
		public const string AuswertungskennzeichenFieldID = "Auswertungskennzeichen";
		/// <summary>
		/// The A2, A3 and A4 groups each have the same nine keys: Anrede, Name1, Name2,
		/// Ansprechpartner, Zusatz, Strasse, Land, PLZ and Ort. None of them has an
		/// AnsprechpartnerID or AdressNr key.
		/// </summary>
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
		/// Timestamp is the only key read as a byte array, through GetBytes in the Timestamp
		/// property below.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion Fields

		/// <summary>
		/// Key column exposed as a plain int, with no nullable form and no Value twin. The getter
		/// goes straight to GetInt32, and the setter boxes the int into the indexer. The copy
		/// constructor sets it to 0 right after cloning.
		/// </summary>
		public int BelID
		{
			get { return base.GetInt32(BelIDFieldID); }
			set { base[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Second key column, a short. Fetch and Delete both pass it together with BelID, and Fetch
		/// adds it as the first clause parameter.
		/// </summary>
		public short Mandant
		{
			get { return base.GetInt16(MandantFieldID); }
			set { base[MandantFieldID] = value; }
		}

		/// <summary>
		/// First instance of the pair pattern used for most columns below. The settable property
		/// reads through GetNullableString and accepts null, and whatever is assigned, null
		/// included, goes into the slot as given.
		/// </summary>
		public string Belegkennzeichen
		{
			get { return base.GetNullableString(BelegkennzeichenFieldID); }
			set { base[BelegkennzeichenFieldID] = value; }
		}
		
		/// <summary>
		/// Read-only twin that reads the same key through GetString instead of the nullable getter.
		/// Browsable(false) keeps it out of property grids and HiddenForDataBinding marks it as
		/// well, so a bound form shows only the settable property. All writes go through
		/// Belegkennzeichen.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public string BelegkennzeichenValue
		{
			get { return base.GetString(BelegkennzeichenFieldID); }
		}

		/// <summary>
		/// Same string pair pattern as Belegkennzeichen, over the Belegart key.
		/// </summary>
		public string Belegart
		{
			get { return base.GetNullableString(BelegartFieldID); }
			set { base[BelegartFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string BelegartValue
		{
			get { return base.GetString(BelegartFieldID); }
		}

		/// <summary>
		/// Nullable short column. Its BelegjahrValue twin reads the same slot through GetInt16, so
		/// a caller who switches to the twin gets a plain short and gives up the null that the
		/// settable property can return.
		/// </summary>
		public short? Belegjahr
		{
			get { return base.GetNullableInt16(BelegjahrFieldID); }
			set { base[BelegjahrFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short BelegjahrValue
		{
			get { return base.GetInt16(BelegjahrFieldID); }
		}

		/// <summary>
		/// Nullable DateTime pair. The twin BelegdatumValue reads the same slot through GetDateTime
		/// and cannot be assigned.
		/// </summary>
		public DateTime? Belegdatum
		{
			get { return base.GetNullableDateTime(BelegdatumFieldID); }
			set { base[BelegdatumFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime BelegdatumValue
		{
			get { return base.GetDateTime(BelegdatumFieldID); }
		}

		/// <summary>
		/// Nullable int pair. Belegnummer is a separate column from BelID and is not part of the
		/// key that Fetch and Delete use.
		/// </summary>
		public int? Belegnummer
		{
			get { return base.GetNullableInt32(BelegnummerFieldID); }
			set { base[BelegnummerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int BelegnummerValue
		{
			get { return base.GetInt32(BelegnummerFieldID); }
		}

		public string Matchcode
		{
			get { return base.GetNullableString(MatchcodeFieldID); }
			set { base[MatchcodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string MatchcodeValue
		{
			get { return base.GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Periode and Budgetperiode below are two independent int? columns with the same pair
		/// pattern. Setting one never changes the other.
		/// </summary>
		public int? Periode
		{
			get { return base.GetNullableInt32(PeriodeFieldID); }
			set { base[PeriodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int PeriodeValue
		{
			get { return base.GetInt32(PeriodeFieldID); }
		}

		public int? Budgetperiode
		{
			get { return base.GetNullableInt32(BudgetperiodeFieldID); }
			set { base[BudgetperiodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int BudgetperiodeValue
		{
			get { return base.GetInt32(BudgetperiodeFieldID); }
		}

		/// <summary>
		/// Start of the A0 address group. Each column follows the nullable-plus-Value pattern and
		/// writes only its own key, so nothing here copies values between A0 and the other address
		/// groups.
		/// </summary>
		public string A0Empfaenger
		{
			get { return base.GetNullableString(A0EmpfaengerFieldID); }
			set { base[A0EmpfaengerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0EmpfaengerValue
		{
			get { return base.GetString(A0EmpfaengerFieldID); }
		}

		public string A0Anrede
		{
			get { return base.GetNullableString(A0AnredeFieldID); }
			set { base[A0AnredeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0AnredeValue
		{
			get { return base.GetString(A0AnredeFieldID); }
		}

		public string A0Name1
		{
			get { return base.GetNullableString(A0Name1FieldID); }
			set { base[A0Name1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0Name1Value
		{
			get { return base.GetString(A0Name1FieldID); }
		}

		public string A0Name2
		{
			get { return base.GetNullableString(A0Name2FieldID); }
			set { base[A0Name2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0Name2Value
		{
			get { return base.GetString(A0Name2FieldID); }
		}

		public string A0Ansprechpartner
		{
			get { return base.GetNullableString(A0AnsprechpartnerFieldID); }
			set { base[A0AnsprechpartnerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0AnsprechpartnerValue
		{
			get { return base.GetString(A0AnsprechpartnerFieldID); }
		}

		public string A0Zusatz
		{
			get { return base.GetNullableString(A0ZusatzFieldID); }
			set { base[A0ZusatzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0ZusatzValue
		{
			get { return base.GetString(A0ZusatzFieldID); }
		}

		/// <summary>
		/// The only numeric column in the A0 group: an int? read through GetNullableInt32, with an
		/// int twin read through GetInt32.
		/// </summary>
		public int? A0AnsprechpartnerID
		{
			get { return base.GetNullableInt32(A0AnsprechpartnerIDFieldID); }
			set { base[A0AnsprechpartnerIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int A0AnsprechpartnerIDValue
		{
			get { return base.GetInt32(A0AnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// A0Matchcode uses its own key and is separate from the record-level Matchcode column
		/// above.
		/// </summary>
		public string A0Matchcode
		{
			get { return base.GetNullableString(A0MatchcodeFieldID); }
			set { base[A0MatchcodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0MatchcodeValue
		{
			get { return base.GetString(A0MatchcodeFieldID); }
		}

		public string A0Strasse
		{
			get { return base.GetNullableString(A0StrasseFieldID); }
			set { base[A0StrasseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0StrasseValue
		{
			get { return base.GetString(A0StrasseFieldID); }
		}

		public string A0Land
		{
			get { return base.GetNullableString(A0LandFieldID); }
			set { base[A0LandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0LandValue
		{
			get { return base.GetString(A0LandFieldID); }
		}

		public string A0PLZ
		{
			get { return base.GetNullableString(A0PLZFieldID); }
			set { base[A0PLZFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0PLZValue
		{
			get { return base.GetString(A0PLZFieldID); }
		}

		public string A0Ort
		{
			get { return base.GetNullableString(A0OrtFieldID); }
			set { base[A0OrtFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A0OrtValue
		{
			get { return base.GetString(A0OrtFieldID); }
		}

		/// <summary>
		/// A1 group counterpart of A0Empfaenger, but typed int? rather than string. Code that
		/// copies A0 values into A1 cannot assign this one directly.
		/// </summary>
		public int? A1AdressNr
		{
			get { return base.GetNullableInt32(A1AdressNrFieldID); }
			set { base[A1AdressNrFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int A1AdressNrValue
		{
			get { return base.GetInt32(A1AdressNrFieldID); }
		}

		/// <summary>
		/// The A1 string columns from here to A1Ort repeat the A0 layout, each over its own
		/// A1-prefixed key.
		/// </summary>
		public string A1Anrede
		{
			get { return base.GetNullableString(A1AnredeFieldID); }
			set { base[A1AnredeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1AnredeValue
		{
			get { return base.GetString(A1AnredeFieldID); }
		}

		public string A1Name1
		{
			get { return base.GetNullableString(A1Name1FieldID); }
			set { base[A1Name1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1Name1Value
		{
			get { return base.GetString(A1Name1FieldID); }
		}

		public string A1Name2
		{
			get { return base.GetNullableString(A1Name2FieldID); }
			set { base[A1Name2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1Name2Value
		{
			get { return base.GetString(A1Name2FieldID); }
		}

		public string A1Ansprechpartner
		{
			get { return base.GetNullableString(A1AnsprechpartnerFieldID); }
			set { base[A1AnsprechpartnerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1AnsprechpartnerValue
		{
			get { return base.GetString(A1AnsprechpartnerFieldID); }
		}

		public string A1Zusatz
		{
			get { return base.GetNullableString(A1ZusatzFieldID); }
			set { base[A1ZusatzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1ZusatzValue
		{
			get { return base.GetString(A1ZusatzFieldID); }
		}

		/// <summary>
		/// A1 counterpart of A0AnsprechpartnerID, with the same int? pair over a separate key.
		/// </summary>
		public int? A1AnsprechpartnerID
		{
			get { return base.GetNullableInt32(A1AnsprechpartnerIDFieldID); }
			set { base[A1AnsprechpartnerIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int A1AnsprechpartnerIDValue
		{
			get { return base.GetInt32(A1AnsprechpartnerIDFieldID); }
		}

		public string A1Strasse
		{
			get { return base.GetNullableString(A1StrasseFieldID); }
			set { base[A1StrasseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1StrasseValue
		{
			get { return base.GetString(A1StrasseFieldID); }
		}

		public string A1Land
		{
			get { return base.GetNullableString(A1LandFieldID); }
			set { base[A1LandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1LandValue
		{
			get { return base.GetString(A1LandFieldID); }
		}

		public string A1PLZ
		{
			get { return base.GetNullableString(A1PLZFieldID); }
			set { base[A1PLZFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1PLZValue
		{
			get { return base.GetString(A1PLZFieldID); }
		}

		public string A1Ort
		{
			get { return base.GetNullableString(A1OrtFieldID); }
			set { base[A1OrtFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A1OrtValue
		{
			get { return base.GetString(A1OrtFieldID); }
		}

		/// <summary>
		/// String pair over the Lieferantengruppe key.
		/// </summary>
		public string Lieferantengruppe
		{
			get { return base.GetNullableString(LieferantengruppeFieldID); }
			set { base[LieferantengruppeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string LieferantengruppeValue
		{
			get { return base.GetString(LieferantengruppeFieldID); }
		}

		/// <summary>
		/// Stored as int? rather than string, like Abholadresse further down. The related
		/// RechnungAnsprechpartnerID is a separate slot and is neither cleared nor checked when
		/// this value changes.
		/// </summary>
		public int? Rechnungsadresse
		{
			get { return base.GetNullableInt32(RechnungsadresseFieldID); }
			set { base[RechnungsadresseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int RechnungsadresseValue
		{
			get { return base.GetInt32(RechnungsadresseFieldID); }
		}

		/// <summary>
		/// The contact id for Rechnungsadresse, as a nullable int pair over its own key.
		/// </summary>
		public int? RechnungAnsprechpartnerID
		{
			get { return base.GetNullableInt32(RechnungAnsprechpartnerIDFieldID); }
			set { base[RechnungAnsprechpartnerIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int RechnungAnsprechpartnerIDValue
		{
			get { return base.GetInt32(RechnungAnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// Unlike Rechnungsadresse, this column is a string. Its contact id,
		/// RechnungVonAnsprechpartnerID, is an int? pair in its own slot.
		/// </summary>
		public string RechnungVon
		{
			get { return base.GetNullableString(RechnungVonFieldID); }
			set { base[RechnungVonFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string RechnungVonValue
		{
			get { return base.GetString(RechnungVonFieldID); }
		}

		public int? RechnungVonAnsprechpartnerID
		{
			get { return base.GetNullableInt32(RechnungVonAnsprechpartnerIDFieldID); }
			set { base[RechnungVonAnsprechpartnerIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int RechnungVonAnsprechpartnerIDValue
		{
			get { return base.GetInt32(RechnungVonAnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// Int pair over the Abholadresse key. Its contact id follows as an independent int?
		/// column.
		/// </summary>
		public int? Abholadresse
		{
			get { return base.GetNullableInt32(AbholadresseFieldID); }
			set { base[AbholadresseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int AbholadresseValue
		{
			get { return base.GetInt32(AbholadresseFieldID); }
		}

		public int? AbholadresseAnsprechpartnerID
		{
			get { return base.GetNullableInt32(AbholadresseAnsprechpartnerIDFieldID); }
			set { base[AbholadresseAnsprechpartnerIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int AbholadresseAnsprechpartnerIDValue
		{
			get { return base.GetInt32(AbholadresseAnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// String pair over the Fremdfertiger key.
		/// </summary>
		public string Fremdfertiger
		{
			get { return base.GetNullableString(FremdfertigerFieldID); }
			set { base[FremdfertigerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FremdfertigerValue
		{
			get { return base.GetString(FremdfertigerFieldID); }
		}

		/// <summary>
		/// First of the flag properties. The getter reads a short through GetInt16, and
		/// Convert.ToBoolean maps any nonzero value to true, so a stored 1 and a stored -1 both
		/// read true and only 0 reads false. The setter writes (short)-1 for true, so a value
		/// written here goes back into the slot as -1, not 1. Flags have neither a nullable form
		/// nor a Value twin.
		/// </summary>
		public bool Preiskennzeichen
		{
			get { return Convert.ToBoolean(base.GetInt16(PreiskennzeichenFieldID)); }
			// The explicit (short) casts make the boxed value a short instead of an int, which
			// matches the GetInt16 call in the getter.
			set { if (value) base[PreiskennzeichenFieldID] = (short)-1; else base[PreiskennzeichenFieldID] = (short)0; }
		}

		/// <summary>
		/// Lieferwoche is an int? pair. Liefertermin below is a separate DateTime? pair, and
		/// neither is derived from the other here.
		/// </summary>
		public int? Lieferwoche
		{
			get { return base.GetNullableInt32(LieferwocheFieldID); }
			set { base[LieferwocheFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int LieferwocheValue
		{
			get { return base.GetInt32(LieferwocheFieldID); }
		}

		public DateTime? Liefertermin
		{
			get { return base.GetNullableDateTime(LieferterminFieldID); }
			set { base[LieferterminFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime LieferterminValue
		{
			get { return base.GetDateTime(LieferterminFieldID); }
		}

		/// <summary>
		/// String pair over the WKz key. WKzKursFw below is stored separately and is not checked
		/// against it.
		/// </summary>
		public string WKz
		{
			get { return base.GetNullableString(WKzFieldID); }
			set { base[WKzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string WKzValue
		{
			get { return base.GetString(WKzFieldID); }
		}

		/// <summary>
		/// The only double column in the record. It is read through GetNullableDouble and
		/// GetDouble, while the money columns further down use decimal.
		/// </summary>
		public double? WKzKursFw
		{
			get { return base.GetNullableDouble(WKzKursFwFieldID); }
			set { base[WKzKursFwFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public double WKzKursFwValue
		{
			get { return base.GetDouble(WKzKursFwFieldID); }
		}

		/// <summary>
		/// The three string columns from here to Kostentraeger are independent pairs, each over its
		/// own key.
		/// </summary>
		public string Bearbeiter
		{
			get { return base.GetNullableString(BearbeiterFieldID); }
			set { base[BearbeiterFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string BearbeiterValue
		{
			get { return base.GetString(BearbeiterFieldID); }
		}

		public string Kostenstelle
		{
			get { return base.GetNullableString(KostenstelleFieldID); }
			set { base[KostenstelleFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KostenstelleValue
		{
			get { return base.GetString(KostenstelleFieldID); }
		}

		public string Kostentraeger
		{
			get { return base.GetNullableString(KostentraegerFieldID); }
			set { base[KostentraegerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KostentraegerValue
		{
			get { return base.GetString(KostentraegerFieldID); }
		}

		/// <summary>
		/// String pair over the Sprache key.
		/// </summary>
		public string Sprache
		{
			get { return base.GetNullableString(SpracheFieldID); }
			set { base[SpracheFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string SpracheValue
		{
			get { return base.GetString(SpracheFieldID); }
		}

		/// <summary>
		/// Discount group 1, as three decimal? pairs: Rabatt1, Rabattbetrag1 and Rabattbasis1. No
		/// code here computes any one of them from the others. Setting Rabatt1 to 10 and
		/// Rabattbasis1 to 200 leaves Rabattbetrag1 at whatever it held before.
		/// </summary>
		public decimal? Rabatt1
		{
			get { return base.GetNullableDecimal(Rabatt1FieldID); }
			set { base[Rabatt1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabatt1Value
		{
			get { return base.GetDecimal(Rabatt1FieldID); }
		}

		public decimal? Rabattbetrag1
		{
			get { return base.GetNullableDecimal(Rabattbetrag1FieldID); }
			set { base[Rabattbetrag1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbetrag1Value
		{
			get { return base.GetDecimal(Rabattbetrag1FieldID); }
		}

		public decimal? Rabattbasis1
		{
			get { return base.GetNullableDecimal(Rabattbasis1FieldID); }
			set { base[Rabattbasis1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbasis1Value
		{
			get { return base.GetDecimal(Rabattbasis1FieldID); }
		}

		/// <summary>
		/// Flag of discount group 1, with the same short encoding as Preiskennzeichen: true is
		/// stored as -1, false as 0, and any nonzero value reads true.
		/// </summary>
		public bool RabattAbsolut1
		{
			get { return Convert.ToBoolean(base.GetInt16(RabattAbsolut1FieldID)); }
			set { if (value) base[RabattAbsolut1FieldID] = (short)-1; else base[RabattAbsolut1FieldID] = (short)0; }
		}

		/// <summary>
		/// Text column of discount group 1, a string pair over Rabatttext1.
		/// </summary>
		public string Rabatttext1
		{
			get { return base.GetNullableString(Rabatttext1FieldID); }
			set { base[Rabatttext1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string Rabatttext1Value
		{
			get { return base.GetString(Rabatttext1FieldID); }
		}

		/// <summary>
		/// Discount group 2 repeats the layout of group 1 over its own keys, ending with the
		/// RabattAbsolut2 flag and the Rabatttext2 string.
		/// </summary>
		public decimal? Rabatt2
		{
			get { return base.GetNullableDecimal(Rabatt2FieldID); }
			set { base[Rabatt2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabatt2Value
		{
			get { return base.GetDecimal(Rabatt2FieldID); }
		}

		public decimal? Rabattbetrag2
		{
			get { return base.GetNullableDecimal(Rabattbetrag2FieldID); }
			set { base[Rabattbetrag2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbetrag2Value
		{
			get { return base.GetDecimal(Rabattbetrag2FieldID); }
		}

		public decimal? Rabattbasis2
		{
			get { return base.GetNullableDecimal(Rabattbasis2FieldID); }
			set { base[Rabattbasis2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbasis2Value
		{
			get { return base.GetDecimal(Rabattbasis2FieldID); }
		}

		public bool RabattAbsolut2
		{
			// RabattAbsolut2 reads and writes only the group 2 key, so it does not affect the
			// flags of groups 1 and 3.
			get { return Convert.ToBoolean(base.GetInt16(RabattAbsolut2FieldID)); }
			set { if (value) base[RabattAbsolut2FieldID] = (short)-1; else base[RabattAbsolut2FieldID] = (short)0; }
		}

		public string Rabatttext2
		{
			get { return base.GetNullableString(Rabatttext2FieldID); }
			set { base[Rabatttext2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string Rabatttext2Value
		{
			get { return base.GetString(Rabatttext2FieldID); }
		}

		/// <summary>
		/// Discount group 3, the last one, with the same layout and no link to groups 1 and 2.
		/// </summary>
		public decimal? Rabatt3
		{
			get { return base.GetNullableDecimal(Rabatt3FieldID); }
			set { base[Rabatt3FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabatt3Value
		{
			get { return base.GetDecimal(Rabatt3FieldID); }
		}

		public decimal? Rabattbetrag3
		{
			get { return base.GetNullableDecimal(Rabattbetrag3FieldID); }
			set { base[Rabattbetrag3FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbetrag3Value
		{
			get { return base.GetDecimal(Rabattbetrag3FieldID); }
		}

		public decimal? Rabattbasis3
		{
			get { return base.GetNullableDecimal(Rabattbasis3FieldID); }
			set { base[Rabattbasis3FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal Rabattbasis3Value
		{
			get { return base.GetDecimal(Rabattbasis3FieldID); }
		}

		public bool RabattAbsolut3
		{
			// Group 3 flag, with the same -1 and 0 encoding as the other flags.
			get { return Convert.ToBoolean(base.GetInt16(RabattAbsolut3FieldID)); }
			set { if (value) base[RabattAbsolut3FieldID] = (short)-1; else base[RabattAbsolut3FieldID] = (short)0; }
		}

		public string Rabatttext3
		{
			get { return base.GetNullableString(Rabatttext3FieldID); }
			set { base[Rabatttext3FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string Rabatttext3Value
		{
			get { return base.GetString(Rabatttext3FieldID); }
		}

		/// <summary>
		/// Plain form of the header text. KopftextHTML and KopftextRTF below are separate slots, so
		/// a caller that changes one form must set the others itself if they are meant to match.
		/// </summary>
		public string Kopftext
		{
			get { return base.GetNullableString(KopftextFieldID); }
			set { base[KopftextFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KopftextValue
		{
			get { return base.GetString(KopftextFieldID); }
		}

		public string KopftextHTML
		{
			get { return base.GetNullableString(KopftextHTMLFieldID); }
			set { base[KopftextHTMLFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KopftextHTMLValue
		{
			get { return base.GetString(KopftextHTMLFieldID); }
		}

		public string KopftextRTF
		{
			get { return base.GetNullableString(KopftextRTFFieldID); }
			set { base[KopftextRTFFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string KopftextRTFValue
		{
			get { return base.GetString(KopftextRTFFieldID); }
		}

		/// <summary>
		/// Plain form of the footer text. FusstextHTML and FusstextRTF follow as independent string
		/// pairs.
		/// </summary>
		public string Fusstext
		{
			get { return base.GetNullableString(FusstextFieldID); }
			set { base[FusstextFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FusstextValue
		{
			get { return base.GetString(FusstextFieldID); }
		}

		public string FusstextHTML
		{
			get { return base.GetNullableString(FusstextHTMLFieldID); }
			set { base[FusstextHTMLFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FusstextHTMLValue
		{
			get { return base.GetString(FusstextHTMLFieldID); }
		}

		public string FusstextRTF
		{
			get { return base.GetNullableString(FusstextRTFFieldID); }
			set { base[FusstextRTFFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FusstextRTFValue
		{
			get { return base.GetString(FusstextRTFFieldID); }
		}

		/// <summary>
		/// String pair over the Formularvariante key.
		/// </summary>
		public string Formularvariante
		{
			get { return base.GetNullableString(FormularvarianteFieldID); }
			set { base[FormularvarianteFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string FormularvarianteValue
		{
			get { return base.GetString(FormularvarianteFieldID); }
		}

		/// <summary>
		/// Referenznummer and Referenzzeichen are both strings, each stored under its own key.
		/// </summary>
		public string Referenznummer
		{
			get { return base.GetNullableString(ReferenznummerFieldID); }
			set { base[ReferenznummerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ReferenznummerValue
		{
			get { return base.GetString(ReferenznummerFieldID); }
		}

		public string Referenzzeichen
		{
			get { return base.GetNullableString(ReferenzzeichenFieldID); }
			set { base[ReferenzzeichenFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ReferenzzeichenValue
		{
			get { return base.GetString(ReferenzzeichenFieldID); }
		}

		/// <summary>
		/// The money columns from ZWInternEW to BruttobetragEW are decimal? pairs that store
		/// exactly what is assigned. Setting Nettobetrag to 100 and Steuerbetrag to 19 leaves
		/// Bruttobetrag unchanged until it is assigned too, because no property here recomputes or
		/// cross-checks the totals.
		/// </summary>
		public decimal? ZWInternEW
		{
			get { return base.GetNullableDecimal(ZWInternEWFieldID); }
			set { base[ZWInternEWFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal ZWInternEWValue
		{
			get { return base.GetDecimal(ZWInternEWFieldID); }
		}

		public decimal? Zwischensumme
		{
			get { return base.GetNullableDecimal(ZwischensummeFieldID); }
			set { base[ZwischensummeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal ZwischensummeValue
		{
			get { return base.GetDecimal(ZwischensummeFieldID); }
		}

		/// <summary>
		/// Nettobetrag and NettobetragEW are separate slots; no conversion between them happens in
		/// this class.
		/// </summary>
		public decimal? Nettobetrag
		{
			get { return base.GetNullableDecimal(NettobetragFieldID); }
			set { base[NettobetragFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal NettobetragValue
		{
			get { return base.GetDecimal(NettobetragFieldID); }
		}

		public decimal? NettobetragEW
		{
			get { return base.GetNullableDecimal(NettobetragEWFieldID); }
			set { base[NettobetragEWFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal NettobetragEWValue
		{
			get { return base.GetDecimal(NettobetragEWFieldID); }
		}

		public decimal? Steuerbetrag
		{
			get { return base.GetNullableDecimal(SteuerbetragFieldID); }
			set { base[SteuerbetragFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal SteuerbetragValue
		{
			get { return base.GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>
		/// Bruttobetrag and BruttobetragEW, like the net pair above, are stored independently.
		/// </summary>
		public decimal? Bruttobetrag
		{
			get { return base.GetNullableDecimal(BruttobetragFieldID); }
			set { base[BruttobetragFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttobetragValue
		{
			get { return base.GetDecimal(BruttobetragFieldID); }
		}

		public decimal? BruttobetragEW
		{
			get { return base.GetNullableDecimal(BruttobetragEWFieldID); }
			set { base[BruttobetragEWFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttobetragEWValue
		{
			get { return base.GetDecimal(BruttobetragEWFieldID); }
		}

		/// <summary>
		/// Besteuerung is a nullable short pair, while the A1Besteuerung column further down is a
		/// flag. The two use different getters and are not related in this code.
		/// </summary>
		public short? Besteuerung
		{
			get { return base.GetNullableInt16(BesteuerungFieldID); }
			set { base[BesteuerungFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short BesteuerungValue
		{
			get { return base.GetInt16(BesteuerungFieldID); }
		}

		/// <summary>
		/// Nullable int pair over the LagerJobID key.
		/// </summary>
		public int? LagerJobID
		{
			get { return base.GetNullableInt32(LagerJobIDFieldID); }
			set { base[LagerJobIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int LagerJobIDValue
		{
			get { return base.GetInt32(LagerJobIDFieldID); }
		}

		/// <summary>
		/// String pair over the Memo key.
		/// </summary>
		public string Memo
		{
			get { return base.GetNullableString(MemoFieldID); }
			set { base[MemoFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string MemoValue
		{
			get { return base.GetString(MemoFieldID); }
		}

		/// <summary>
		/// EULand and EUUStID are two independent string pairs.
		/// </summary>
		public string EULand
		{
			get { return base.GetNullableString(EULandFieldID); }
			set { base[EULandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string EULandValue
		{
			get { return base.GetString(EULandFieldID); }
		}

		public string EUUStID
		{
			get { return base.GetNullableString(EUUStIDFieldID); }
			set { base[EUUStIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string EUUStIDValue
		{
			get { return base.GetString(EUUStIDFieldID); }
		}

		/// <summary>
		/// Flag encoding as described for Preiskennzeichen, over the A1Besteuerung key.
		/// </summary>
		public bool A1Besteuerung
		{
			get { return Convert.ToBoolean(base.GetInt16(A1BesteuerungFieldID)); }
			set { if (value) base[A1BesteuerungFieldID] = (short)-1; else base[A1BesteuerungFieldID] = (short)0; }
		}

		/// <summary>
		/// Nullable short pair over the Wareneingangscode key.
		/// </summary>
		public short? Wareneingangscode
		{
			get { return base.GetNullableInt16(WareneingangscodeFieldID); }
			set { base[WareneingangscodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short WareneingangscodeValue
		{
			get { return base.GetInt16(WareneingangscodeFieldID); }
		}

		/// <summary>
		/// The status columns mix types: Status is a short? pair, StatusSperre and
		/// StatusStatistiklauf are flags, StatusBearbeiter is a string, StatusDatum a DateTime? and
		/// StatusStatistik an int?. Writing one does not update any of the others, so setting
		/// Status leaves StatusDatum and StatusBearbeiter as they were.
		/// </summary>
		public short? Status
		{
			get { return base.GetNullableInt16(StatusFieldID); }
			set { base[StatusFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short StatusValue
		{
			get { return base.GetInt16(StatusFieldID); }
		}

		/// <summary>
		/// Flag stored as -1 or 0. Any nonzero short written by other code also reads true.
		/// </summary>
		public bool StatusSperre
		{
			get { return Convert.ToBoolean(base.GetInt16(StatusSperreFieldID)); }
			set { if (value) base[StatusSperreFieldID] = (short)-1; else base[StatusSperreFieldID] = (short)0; }
		}

		public string StatusBearbeiter
		{
			get { return base.GetNullableString(StatusBearbeiterFieldID); }
			set { base[StatusBearbeiterFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string StatusBearbeiterValue
		{
			get { return base.GetString(StatusBearbeiterFieldID); }
		}

		public DateTime? StatusDatum
		{
			get { return base.GetNullableDateTime(StatusDatumFieldID); }
			set { base[StatusDatumFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime StatusDatumValue
		{
			get { return base.GetDateTime(StatusDatumFieldID); }
		}

		/// <summary>
		/// StatusStatistik is numeric, while StatusStatistiklauf below is a flag over a separate
		/// key.
		/// </summary>
		public int? StatusStatistik
		{
			get { return base.GetNullableInt32(StatusStatistikFieldID); }
			set { base[StatusStatistikFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int StatusStatistikValue
		{
			get { return base.GetInt32(StatusStatistikFieldID); }
		}

		public bool StatusStatistiklauf
		{
			get { return Convert.ToBoolean(base.GetInt16(StatusStatistiklaufFieldID)); }
			set { if (value) base[StatusStatistiklaufFieldID] = (short)-1; else base[StatusStatistiklaufFieldID] = (short)0; }
		}

		/// <summary>
		/// Nullable int pair over the FibuTAN key.
		/// </summary>
		public int? FibuTAN
		{
			get { return base.GetNullableInt32(FibuTANFieldID); }
			set { base[FibuTANFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int FibuTANValue
		{
			get { return base.GetInt32(FibuTANFieldID); }
		}

		/// <summary>
		/// Journal is a short? pair and Druckprozess below an int? pair, each read with the getter
		/// that matches its width.
		/// </summary>
		public short? Journal
		{
			get { return base.GetNullableInt16(JournalFieldID); }
			set { base[JournalFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short JournalValue
		{
			get { return base.GetInt16(JournalFieldID); }
		}

		public int? Druckprozess
		{
			get { return base.GetNullableInt32(DruckprozessFieldID); }
			set { base[DruckprozessFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int DruckprozessValue
		{
			get { return base.GetInt32(DruckprozessFieldID); }
		}

		/// <summary>
		/// String pair over the Lieferschein key.
		/// </summary>
		public string Lieferschein
		{
			get { return base.GetNullableString(LieferscheinFieldID); }
			set { base[LieferscheinFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string LieferscheinValue
		{
			get { return base.GetString(LieferscheinFieldID); }
		}

		/// <summary>
		/// The four string pairs Verkehrszweig, Geschaeftsart, Lieferbedingung and Versand follow
		/// the same pattern, each over its own key.
		/// </summary>
		public string Verkehrszweig
		{
			get { return base.GetNullableString(VerkehrszweigFieldID); }
			set { base[VerkehrszweigFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string VerkehrszweigValue
		{
			get { return base.GetString(VerkehrszweigFieldID); }
		}

		public string Geschaeftsart
		{
			get { return base.GetNullableString(GeschaeftsartFieldID); }
			set { base[GeschaeftsartFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string GeschaeftsartValue
		{
			get { return base.GetString(GeschaeftsartFieldID); }
		}

		public string Lieferbedingung
		{
			get { return base.GetNullableString(LieferbedingungFieldID); }
			set { base[LieferbedingungFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string LieferbedingungValue
		{
			get { return base.GetString(LieferbedingungFieldID); }
		}

		public string Versand
		{
			get { return base.GetNullableString(VersandFieldID); }
			set { base[VersandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string VersandValue
		{
			get { return base.GetString(VersandFieldID); }
		}

		/// <summary>
		/// Holds a BelID-like int, but as a nullable pair. This class never loads or checks the
		/// record it names.
		/// </summary>
		public int? ReferenzBelID
		{
			get { return base.GetNullableInt32(ReferenzBelIDFieldID); }
			set { base[ReferenzBelIDFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int ReferenzBelIDValue
		{
			get { return base.GetInt32(ReferenzBelIDFieldID); }
		}

		/// <summary>
		/// Nullable int pair over the ReferenzSteuerPeriode key.
		/// </summary>
		public int? ReferenzSteuerPeriode
		{
			get { return base.GetNullableInt32(ReferenzSteuerPeriodeFieldID); }
			set { base[ReferenzSteuerPeriodeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int ReferenzSteuerPeriodeValue
		{
			get { return base.GetInt32(ReferenzSteuerPeriodeFieldID); }
		}

		/// <summary>
		/// Zession is a short? pair. ZessionDatum and Zessionar below are stored independently of
		/// it.
		/// </summary>
		public short? Zession
		{
			get { return base.GetNullableInt16(ZessionFieldID); }
			set { base[ZessionFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short ZessionValue
		{
			get { return base.GetInt16(ZessionFieldID); }
		}

		public DateTime? ZessionDatum
		{
			get { return base.GetNullableDateTime(ZessionDatumFieldID); }
			set { base[ZessionDatumFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public DateTime ZessionDatumValue
		{
			get { return base.GetDateTime(ZessionDatumFieldID); }
		}

		public string Zessionar
		{
			get { return base.GetNullableString(ZessionarFieldID); }
			set { base[ZessionarFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string ZessionarValue
		{
			get { return base.GetString(ZessionarFieldID); }
		}

		/// <summary>
		/// Nullable int pair over the SaveStatus key.
		/// </summary>
		public int? SaveStatus
		{
			get { return base.GetNullableInt32(SaveStatusFieldID); }
			set { base[SaveStatusFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public int SaveStatusValue
		{
			get { return base.GetInt32(SaveStatusFieldID); }
		}

		/// <summary>
		/// String pair over the Auswertungskennzeichen key.
		/// </summary>
		public string Auswertungskennzeichen
		{
			get { return base.GetNullableString(AuswertungskennzeichenFieldID); }
			set { base[AuswertungskennzeichenFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string AuswertungskennzeichenValue
		{
			get { return base.GetString(AuswertungskennzeichenFieldID); }
		}

		/// <summary>
		/// Start of the A2 address group: nine string pairs over A2-prefixed keys, with no numeric
		/// contact id.
		/// </summary>
		public string A2Anrede
		{
			get { return base.GetNullableString(A2AnredeFieldID); }
			set { base[A2AnredeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2AnredeValue
		{
			get { return base.GetString(A2AnredeFieldID); }
		}

		public string A2Name1
		{
			get { return base.GetNullableString(A2Name1FieldID); }
			set { base[A2Name1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2Name1Value
		{
			get { return base.GetString(A2Name1FieldID); }
		}

		public string A2Name2
		{
			get { return base.GetNullableString(A2Name2FieldID); }
			set { base[A2Name2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2Name2Value
		{
			get { return base.GetString(A2Name2FieldID); }
		}

		public string A2Ansprechpartner
		{
			get { return base.GetNullableString(A2AnsprechpartnerFieldID); }
			set { base[A2AnsprechpartnerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2AnsprechpartnerValue
		{
			get { return base.GetString(A2AnsprechpartnerFieldID); }
		}

		public string A2Zusatz
		{
			get { return base.GetNullableString(A2ZusatzFieldID); }
			set { base[A2ZusatzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2ZusatzValue
		{
			get { return base.GetString(A2ZusatzFieldID); }
		}

		public string A2Strasse
		{
			get { return base.GetNullableString(A2StrasseFieldID); }
			set { base[A2StrasseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2StrasseValue
		{
			get { return base.GetString(A2StrasseFieldID); }
		}

		public string A2Land
		{
			get { return base.GetNullableString(A2LandFieldID); }
			set { base[A2LandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2LandValue
		{
			get { return base.GetString(A2LandFieldID); }
		}

		public string A2PLZ
		{
			get { return base.GetNullableString(A2PLZFieldID); }
			set { base[A2PLZFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2PLZValue
		{
			get { return base.GetString(A2PLZFieldID); }
		}

		public string A2Ort
		{
			get { return base.GetNullableString(A2OrtFieldID); }
			set { base[A2OrtFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A2OrtValue
		{
			get { return base.GetString(A2OrtFieldID); }
		}

		/// <summary>
		/// The A3 group repeats the A2 layout over A3-prefixed keys.
		/// </summary>
		public string A3Anrede
		{
			get { return base.GetNullableString(A3AnredeFieldID); }
			set { base[A3AnredeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3AnredeValue
		{
			get { return base.GetString(A3AnredeFieldID); }
		}

		public string A3Name1
		{
			get { return base.GetNullableString(A3Name1FieldID); }
			set { base[A3Name1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3Name1Value
		{
			get { return base.GetString(A3Name1FieldID); }
		}

		public string A3Name2
		{
			get { return base.GetNullableString(A3Name2FieldID); }
			set { base[A3Name2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3Name2Value
		{
			get { return base.GetString(A3Name2FieldID); }
		}

		public string A3Ansprechpartner
		{
			get { return base.GetNullableString(A3AnsprechpartnerFieldID); }
			set { base[A3AnsprechpartnerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3AnsprechpartnerValue
		{
			get { return base.GetString(A3AnsprechpartnerFieldID); }
		}

		public string A3Zusatz
		{
			get { return base.GetNullableString(A3ZusatzFieldID); }
			set { base[A3ZusatzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3ZusatzValue
		{
			get { return base.GetString(A3ZusatzFieldID); }
		}

		public string A3Strasse
		{
			get { return base.GetNullableString(A3StrasseFieldID); }
			set { base[A3StrasseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3StrasseValue
		{
			get { return base.GetString(A3StrasseFieldID); }
		}

		public string A3Land
		{
			get { return base.GetNullableString(A3LandFieldID); }
			set { base[A3LandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3LandValue
		{
			get { return base.GetString(A3LandFieldID); }
		}

		public string A3PLZ
		{
			get { return base.GetNullableString(A3PLZFieldID); }
			set { base[A3PLZFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3PLZValue
		{
			get { return base.GetString(A3PLZFieldID); }
		}

		public string A3Ort
		{
			get { return base.GetNullableString(A3OrtFieldID); }
			set { base[A3OrtFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A3OrtValue
		{
			get { return base.GetString(A3OrtFieldID); }
		}

		/// <summary>
		/// The A4 group, the last address group, again with nine string pairs over its own keys.
		/// </summary>
		public string A4Anrede
		{
			get { return base.GetNullableString(A4AnredeFieldID); }
			set { base[A4AnredeFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4AnredeValue
		{
			get { return base.GetString(A4AnredeFieldID); }
		}

		public string A4Name1
		{
			get { return base.GetNullableString(A4Name1FieldID); }
			set { base[A4Name1FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4Name1Value
		{
			get { return base.GetString(A4Name1FieldID); }
		}

		public string A4Name2
		{
			get { return base.GetNullableString(A4Name2FieldID); }
			set { base[A4Name2FieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4Name2Value
		{
			get { return base.GetString(A4Name2FieldID); }
		}

		public string A4Ansprechpartner
		{
			get { return base.GetNullableString(A4AnsprechpartnerFieldID); }
			set { base[A4AnsprechpartnerFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4AnsprechpartnerValue
		{
			get { return base.GetString(A4AnsprechpartnerFieldID); }
		}

		public string A4Zusatz
		{
			get { return base.GetNullableString(A4ZusatzFieldID); }
			set { base[A4ZusatzFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4ZusatzValue
		{
			get { return base.GetString(A4ZusatzFieldID); }
		}

		public string A4Strasse
		{
			get { return base.GetNullableString(A4StrasseFieldID); }
			set { base[A4StrasseFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4StrasseValue
		{
			get { return base.GetString(A4StrasseFieldID); }
		}

		public string A4Land
		{
			get { return base.GetNullableString(A4LandFieldID); }
			set { base[A4LandFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4LandValue
		{
			get { return base.GetString(A4LandFieldID); }
		}

		public string A4PLZ
		{
			get { return base.GetNullableString(A4PLZFieldID); }
			set { base[A4PLZFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4PLZValue
		{
			get { return base.GetString(A4PLZFieldID); }
		}

		public string A4Ort
		{
			get { return base.GetNullableString(A4OrtFieldID); }
			set { base[A4OrtFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string A4OrtValue
		{
			get { return base.GetString(A4OrtFieldID); }
		}

		/// <summary>
		/// Flag over the RecalcBrutto key. Setting it only stores -1 or 0 and triggers no
		/// recalculation of the money columns in this class.
		/// </summary>
		public bool RecalcBrutto
		{
			get { return Convert.ToBoolean(base.GetInt16(RecalcBruttoFieldID)); }
			set { if (value) base[RecalcBruttoFieldID] = (short)-1; else base[RecalcBruttoFieldID] = (short)0; }
		}

		/// <summary>
		/// XMLExport and XMLIstExportiert below are two separate flags, each with the -1 and 0
		/// encoding.
		/// </summary>
		public bool XMLExport
		{
			get { return Convert.ToBoolean(base.GetInt16(XMLExportFieldID)); }
			set { if (value) base[XMLExportFieldID] = (short)-1; else base[XMLExportFieldID] = (short)0; }
		}

		public bool XMLIstExportiert
		{
			get { return Convert.ToBoolean(base.GetInt16(XMLIstExportiertFieldID)); }
			set { if (value) base[XMLIstExportiertFieldID] = (short)-1; else base[XMLIstExportiertFieldID] = (short)0; }
		}

		/// <summary>
		/// Nullable short pair over the BelegHerkunft key.
		/// </summary>
		public short? BelegHerkunft
		{
			get { return base.GetNullableInt16(BelegHerkunftFieldID); }
			set { base[BelegHerkunftFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public short BelegHerkunftValue
		{
			get { return base.GetInt16(BelegHerkunftFieldID); }
		}

		/// <summary>
		/// Like BelID, a plain int with no nullable form and no Value twin. It is not part of the
		/// key that Fetch and Delete use.
		/// </summary>
		public int VorID
		{
			get { return base.GetInt32(VorIDFieldID); }
			set { base[VorIDFieldID] = value; }
		}

		/// <summary>
		/// String pair over the Steuertext key.
		/// </summary>
		public string Steuertext
		{
			get { return base.GetNullableString(SteuertextFieldID); }
			set { base[SteuertextFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public string SteuertextValue
		{
			get { return base.GetString(SteuertextFieldID); }
		}

		/// <summary>
		/// Flag stored as -1 or 0 over the IstSammelbeleg key.
		/// </summary>
		public bool IstSammelbeleg
		{
			get { return Convert.ToBoolean(base.GetInt16(IstSammelbelegFieldID)); }
			set { if (value) base[IstSammelbelegFieldID] = (short)-1; else base[IstSammelbelegFieldID] = (short)0; }
		}

		/// <summary>
		/// Decimal pair stored independently of Bruttobetrag. No code here limits it to the gross
		/// amount.
		/// </summary>
		public decimal? BruttobetragNichtSkontierfaehig
		{
			get { return base.GetNullableDecimal(BruttobetragNichtSkontierfaehigFieldID); }
			set { base[BruttobetragNichtSkontierfaehigFieldID] = value; }
		}
		
		[Browsable(false)]
		[HiddenForDataBinding]
		public decimal BruttobetragNichtSkontierfaehigValue
		{
			get { return base.GetDecimal(BruttobetragNichtSkontierfaehigFieldID); }
		}

		/// <summary>
		/// Unlike the Value twins, this property is settable and still carries both hiding
		/// attributes. It reads the slot as a byte array through GetBytes and stores whatever array
		/// is assigned.
		/// </summary>
		[Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get { return base.GetBytes(TimestampFieldID); }
			set { base[TimestampFieldID] = value; }
		}

		#region Code
		/// <summary>
		/// Gets the type of the entity.
		/// </summary>
		public override Type EntityType {get{ return typeof(EKBelegeItem); }}
		/// <summary>
		/// This method allows the caller code to create an entity of the appropriate type (e.g., derived types)
		/// without depending on the Helper.
		/// </summary>
		public static EKBelegeItem Create(IEntityAdapter adapter, short mandant, int belID)
		{
			// The object initializer sets Adapter after the key constructor has run, so the item
			// returned holds only Mandant, BelID and the adapter, and no row data is loaded. To
			// read an existing record, use Fetch.
			return new EKBelegeItem(mandant, belID){Adapter = adapter};
		}

		/// <summary>
		/// Fetches the entity using the specified values of the primary key fields.
		/// </summary>
		/// <param name="mandant">Value of Mandant</param>
		/// <param name="belID">Value of BelID</param>
		/// <returns>
		///	EKBelegeItem for the specified Primary Key
		/// </returns>
		public static EKBelegeItem Fetch(IEntityAdapter adapter, short mandant, int belID)
		{
			// Shorthand for the four-argument overload, with uncommittedSnapshot set to false.
			return Fetch(adapter, mandant, belID, false);
		}

		/// <summary>
		/// Fetches the entity using the specified values of the primary key fields.
		/// </summary>
		/// <param name="mandant">Value of Mandant</param>
		/// <param name="belID">Value of BelID</param>
		/// <param name="uncommittedSnapshot">Determines whether uncommitted transactions are to be ignored (applies to SQL Server only).</param>
		/// <returns>
		///	EKBelegeItem for the specified Primary Key
		/// </returns>
		public static EKBelegeItem Fetch(IEntityAdapter adapter, short mandant, int belID, bool uncommittedSnapshot)
		{
			// A fresh parameter list for each call, so the snapshot flag and clauses of one fetch
			// never carry over into another.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns are added as clause parameters, Mandant first and then BelID, named
			// by the same constants the properties use. Fetching with (1, 4711) therefore filters
			// on Mandant = 1 and BelID = 4711.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			parameters.AddClauseParameter(BelIDFieldID, belID);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// General overload that the key-based Fetch funnels into. Callers can pass their own
		/// clause list here; what comes back when no row matches is up to the adapter's Fetch.
		/// </summary>
		public static EKBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter builds and fills the item. The type argument fixes the result type to
			// EKBelegeItem.
			return adapter.Fetch<EKBelegeItem>(parameters);
		}
		/// <summary>
		/// Deletes a record in the EKBelege table corresponding to the primary key values specified.
		/// </summary>
		/// <param name="mandant">Value of Mandant.</param>
		/// <param name="belID">Value of BelID.</param>
		/// <returns>true for success, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, short mandant, int belID)
		{
			// A throwaway item holding only the key values. Its Adapter is not set, because the
			// adapter passed to Delete performs the removal directly.
			EKBelegeItem ekBelegeItem = new EKBelegeItem(mandant,
				belID);
			// Reduces the adapter's result to its IsSucceeded value, so any further detail about a
			// failed delete is not passed to the caller.
			return adapter.TryDelete(ekBelegeItem).IsSucceeded;
		}
		/// <summary>
		/// Empty override: this entity does no constraint work for child entities, and any child
		/// passed in is ignored.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{	
		}
		#endregion Code
	}
}
