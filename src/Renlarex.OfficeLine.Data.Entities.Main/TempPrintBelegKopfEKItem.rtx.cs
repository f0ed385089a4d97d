/*
 * Represents one record with a three-part key (ConnID, InfodruckId, InfodruckDatum), built on
 * EntityItem as a bag of named fields. Each typed property reads its field through a base-class
 * getter and writes through the base indexer, using the matching FieldID string constant as the
 * key. Most fields come in pairs: a nullable read/write property and a read-only "Value" twin that
 * uses the non-nullable getter and is hidden from data binding and designers. The static Create,
 * Fetch and Delete helpers build items or query parameters from the three key values and hand them
 * to an IEntityAdapter, which does the actual storage work.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Marked serializable so instances can be serialized; the field values themselves live in the
	/// EntityItem base and are reached only through the string keys declared below.
	/// </summary>
	[Serializable]
	public class TempPrintBelegKopfEKItem: EntityItem
	{
		#region Field definition
		/// <summary>
		/// Each constant is the one key string shared by a property's getter and setter, and for
		/// the key fields also by the Fetch clause parameters. Changing a value here changes which
		/// stored field every one of those members reads and writes.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		/// <summary>
		/// ConnID, InfodruckId and InfodruckDatum together form the key that the key constructor,
		/// Create, Fetch and Delete all take as their three arguments.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string BelIDFieldID = "BelID";
		public const string VorIDFieldID = "VorID";
		public const string A0EmpfaengerFieldID = "A0Empfaenger";
		public const string BelegartFieldID = "Belegart";
		public const string BelegnummerFieldID = "Belegnummer";
		public const string BelegdatumFieldID = "Belegdatum";
		public const string AnschriftFieldID = "Anschrift";
		public const string Anschrift2FieldID = "Anschrift2";
		public const string Anschrift2TextFieldID = "Anschrift2Text";
		public const string Anschrift3FieldID = "Anschrift3";
		public const string Anschrift3TextFieldID = "Anschrift3Text";
		public const string LieferanschriftFieldID = "Lieferanschrift";
		public const string ZwischensummeFieldID = "Zwischensumme";
		public const string ZwischensummeEuroFieldID = "ZwischensummeEuro";
		public const string Rabatt1FieldID = "Rabatt1";
		public const string Rabatt2FieldID = "Rabatt2";
		public const string Rabatt3FieldID = "Rabatt3";
		public const string Rabattbetrag1FieldID = "Rabattbetrag1";
		public const string Rabattbetrag2FieldID = "Rabattbetrag2";
		public const string Rabattbetrag3FieldID = "Rabattbetrag3";
		public const string Rabattbasis1FieldID = "Rabattbasis1";
		public const string Rabattbasis2FieldID = "Rabattbasis2";
		public const string Rabattbasis3FieldID = "Rabattbasis3";
		public const string BruttobetragFieldID = "Bruttobetrag";
		public const string IGSteuerfreitextFieldID = "IGSteuerfreitext";
		public const string KopftextFieldID = "Kopftext";
		public const string KopftextRTFFieldID = "KopftextRTF";
		public const string KopftextIstRichtextFieldID = "KopftextIstRichtext";
		public const string AdresskopfFieldID = "Adresskopf";
		public const string GueltigkeitsdauerFieldID = "Gueltigkeitsdauer";
		public const string VersandartFieldID = "Versandart";
		public const string LieferbedingungFieldID = "Lieferbedingung";
		public const string BezugFieldID = "Bezug";
		public const string ReferenzzeichenFieldID = "Referenzzeichen";
		public const string ReferenznummerFieldID = "Referenznummer";
		public const string UStIDFieldID = "UStID";
		public const string BearbeiterFieldID = "Bearbeiter";
		public const string EUUStIDFieldID = "EUUStID";
		public const string InfodruckFieldID = "Infodruck";
		public const string RabattText1FieldID = "RabattText1";
		public const string RabattText2FieldID = "RabattText2";
		public const string RabattText3FieldID = "RabattText3";
		public const string ProzentVonFieldID = "ProzentVon";
		public const string NettosummeFieldID = "Nettosumme";
		public const string NettosummeEuroFieldID = "NettosummeEuro";
		public const string WkzFieldID = "Wkz";
		public const string LieferscheinFieldID = "Lieferschein";
		public const string WkzEuroFieldID = "WkzEuro";
		public const string BruttobetragEuroFieldID = "BruttobetragEuro";
		public const string EntsprichtTextFieldID = "EntsprichtText";
		public const string VorgangsnummerFieldID = "Vorgangsnummer";
		public const string TelefonFieldID = "Telefon";
		public const string TelefaxFieldID = "Telefax";
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";
		public const string RechnungsadresseFieldID = "Rechnungsadresse";
		public const string ArchivtextFieldID = "Archivtext";
		public const string RabattAbsolut1FieldID = "RabattAbsolut1";
		public const string RabattAbsolut2FieldID = "RabattAbsolut2";
		public const string RabattAbsolut3FieldID = "RabattAbsolut3";
		public const string ProjektnummerFieldID = "Projektnummer";
		public const string SchlussrechnungFieldID = "Schlussrechnung";
		public const string ZwischensummeDiffFieldID = "ZwischensummeDiff";
		public const string ZwischensummeDiffEuroFieldID = "ZwischensummeDiffEuro";
		public const string SteuernummerFieldID = "Steuernummer";
		public const string KundenSteuerNrFieldID = "KundenSteuerNr";
		public const string ZwischensumOhneAZRFieldID = "ZwischensumOhneAZR";
		public const string ZwischensumOhneAZRDiffFieldID = "ZwischensumOhneAZRDiff";
		public const string WSBestellNrFieldID = "WSBestellNr";
		public const string WSKdNrFieldID = "WSKdNr";
		public const string WSEmailFieldID = "WSEmail";
		public const string WSNettobetragFieldID = "WSNettobetrag";
		public const string WSBruttobetragFieldID = "WSBruttobetrag";
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";
		public const string EUSteuernummerFieldID = "EUSteuernummer";
		/// <summary>
		/// Key for the byte-array Timestamp field, the only field in this class exposed as Byte[].
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region Constructors
		/// <summary>
		/// Leaves every field unassigned, the three key fields included; the copy and key
		/// constructors are the other ways to start an item.
		/// </summary>
		public TempPrintBelegKopfEKItem() {}

		/// <summary>
		/// Sets only the three key fields, each through its property setter and so through the base
		/// indexer; every other field stays unassigned. Create and Delete both build their items
		/// with this constructor.
		/// </summary>
		public TempPrintBelegKopfEKItem(int connID, int infodruckId, DateTime infodruckDatum)
		{
			ConnID = connID;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Delegates entirely to the base Clone with the source item; how deep that copy goes is
		/// decided by EntityItem, not here.
		/// </summary>
		public TempPrintBelegKopfEKItem(TempPrintBelegKopfEKItem source)
		{
			Clone(source);
		}
		#endregion
		
		#region Properties
		/// <summary>
		/// Key part, typed as plain Int32 with no nullable variant, unlike most fields below; the
		/// setter writes the boxed int through the indexer.
		/// </summary>
		public Int32 ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		public Int32 InfodruckId
		{
			get { return GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}
		/// <summary>
		/// Key part held as a full DateTime; the same value is passed unchanged as a clause
		/// parameter in Fetch, so any time-of-day part is part of the key value too.
		/// </summary>
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}
		/// <summary>
		/// Pattern used for most fields: the getter uses the nullable accessor so an unassigned
		/// field can come back as null, and the setter accepts null and stores it through the
		/// indexer.
		/// </summary>
		public Nullable<Int32> BelID
		{
			get { return GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}
		/// <summary>
		/// Read-only twin of BelID using the non-nullable getter; the two attributes keep it out of
		/// data binding and property grids so that only BelID shows there. Both properties read the
		/// same BelID field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIDValue
		{
			get { return GetInt32(BelIDFieldID); }
		}
		/// <summary>
		/// Same nullable/Value pair as BelID, over the VorID field.
		/// </summary>
		public Nullable<Int32> VorID
		{
			get { return GetNullableInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public int VorIDValue
		{
			get { return GetInt32(VorIDFieldID); }
		}
		/// <summary>
		/// String fields follow the same pairing: this property uses GetNullableString, and the
		/// Value twin below uses GetString on the same key.
		/// </summary>
		public String A0Empfaenger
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
		public String Belegart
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
		public String Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}
		/// <summary>
		/// Nullable DateTime; BelegdatumValue below reads the same field through the non-nullable
		/// GetDateTime.
		/// </summary>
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
		public String Anschrift
		{
			get { return GetNullableString(AnschriftFieldID); }
			set { this[AnschriftFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AnschriftValue
		{
			get { return GetString(AnschriftFieldID); }
		}
		/// <summary>
		/// Anschrift, Anschrift2, Anschrift2Text, Anschrift3 and Anschrift3Text are five separate
		/// fields; setting one never touches another.
		/// </summary>
		public String Anschrift2
		{
			get { return GetNullableString(Anschrift2FieldID); }
			set { this[Anschrift2FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Anschrift2Value
		{
			get { return GetString(Anschrift2FieldID); }
		}
		public String Anschrift2Text
		{
			get { return GetNullableString(Anschrift2TextFieldID); }
			set { this[Anschrift2TextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Anschrift2TextValue
		{
			get { return GetString(Anschrift2TextFieldID); }
		}
		public String Anschrift3
		{
			get { return GetNullableString(Anschrift3FieldID); }
			set { this[Anschrift3FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Anschrift3Value
		{
			get { return GetString(Anschrift3FieldID); }
		}
		public String Anschrift3Text
		{
			get { return GetNullableString(Anschrift3TextFieldID); }
			set { this[Anschrift3TextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string Anschrift3TextValue
		{
			get { return GetString(Anschrift3TextFieldID); }
		}
		public String Lieferanschrift
		{
			get { return GetNullableString(LieferanschriftFieldID); }
			set { this[LieferanschriftFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string LieferanschriftValue
		{
			get { return GetString(LieferanschriftFieldID); }
		}
		/// <summary>
		/// Zwischensumme and ZwischensummeEuro are stored independently; no conversion or rounding
		/// between them happens in this class, so each must be set by the caller.
		/// </summary>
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
		public Nullable<decimal> ZwischensummeEuro
		{
			get { return GetNullableDecimal(ZwischensummeEuroFieldID); }
			set { this[ZwischensummeEuroFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensummeEuroValue
		{
			get { return GetDecimal(ZwischensummeEuroFieldID); }
		}
		/// <summary>
		/// Each of the three discount slots spreads over Rabatt, Rabattbetrag, Rabattbasis,
		/// RabattText and RabattAbsolut fields with the same digit, and nothing here links them.
		/// For example, setting Rabatt1 to 10 leaves Rabattbetrag1 and Rabattbasis1 exactly as they
		/// were.
		/// </summary>
		public Nullable<decimal> Rabatt1
		{
			get { return GetNullableDecimal(Rabatt1FieldID); }
			set { this[Rabatt1FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabatt1Value
		{
			get { return GetDecimal(Rabatt1FieldID); }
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
		/// <summary>
		/// Amount field for discount slot 1, read and written independently of Rabatt1 and
		/// Rabattbasis1.
		/// </summary>
		public Nullable<decimal> Rabattbetrag1
		{
			get { return GetNullableDecimal(Rabattbetrag1FieldID); }
			set { this[Rabattbetrag1FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Rabattbetrag1Value
		{
			get { return GetDecimal(Rabattbetrag1FieldID); }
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
		/// <summary>
		/// Base field for discount slot 1; like the other discount fields it is only stored here,
		/// never computed.
		/// </summary>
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
		/// <summary>
		/// Stored value only; it is not derived from Nettosumme or the discount fields, so changing
		/// those leaves Bruttobetrag unchanged.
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
		public String IGSteuerfreitext
		{
			get { return GetNullableString(IGSteuerfreitextFieldID); }
			set { this[IGSteuerfreitextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string IGSteuerfreitextValue
		{
			get { return GetString(IGSteuerfreitextFieldID); }
		}
		/// <summary>
		/// Kopftext and KopftextRTF are separate string fields, and the KopftextIstRichtext flag
		/// below is a third field. No code here keeps the three consistent, so a caller that
		/// changes one must update the others itself.
		/// </summary>
		public String Kopftext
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
		public String KopftextRTF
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
		/// Boolean view over a field stored as Int16, with no nullable or Value twin. Reading
		/// treats any non-zero number as true; writing stores only -1 or 0.
		/// </summary>
		public bool KopftextIstRichtext
		{
			// Convert.ToBoolean on a short returns true for any non-zero value, so a stored 1 or
			// -1 both read as true and only 0 reads as false.
			get { return Convert.ToBoolean(GetInt16(KopftextIstRichtextFieldID)); }
			set
			{
				// True is written as -1, not 1; after setting true, the raw Int16 in the field is
				// -1, and reading it back gives true.
				if (value)
				{
					this[KopftextIstRichtextFieldID] = (Int16)(-1);
					return;
				}
				// Reached only when value is false, because the true branch returns early; the
				// field becomes 0.
				this[KopftextIstRichtextFieldID] = (Int16)(0);
			}
		}
		public String Adresskopf
		{
			get { return GetNullableString(AdresskopfFieldID); }
			set { this[AdresskopfFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string AdresskopfValue
		{
			get { return GetString(AdresskopfFieldID); }
		}
		/// <summary>
		/// Nullable DateTime field with the usual non-nullable Value twin.
		/// </summary>
		public Nullable<DateTime> Gueltigkeitsdauer
		{
			get { return GetNullableDateTime(GueltigkeitsdauerFieldID); }
			set { this[GueltigkeitsdauerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public DateTime GueltigkeitsdauerValue
		{
			get { return GetDateTime(GueltigkeitsdauerFieldID); }
		}
		public String Versandart
		{
			get { return GetNullableString(VersandartFieldID); }
			set { this[VersandartFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VersandartValue
		{
			get { return GetString(VersandartFieldID); }
		}
		public String Lieferbedingung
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
		public String Bezug
		{
			get { return GetNullableString(BezugFieldID); }
			set { this[BezugFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BezugValue
		{
			get { return GetString(BezugFieldID); }
		}
		public String Referenzzeichen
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
		public String Referenznummer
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
		public String UStID
		{
			get { return GetNullableString(UStIDFieldID); }
			set { this[UStIDFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string UStIDValue
		{
			get { return GetString(UStIDFieldID); }
		}
		public String Bearbeiter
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
		public String EUUStID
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
		/// Infodruck is a string field distinct from the InfodruckId and InfodruckDatum key fields;
		/// it takes no part in Fetch or Delete.
		/// </summary>
		public String Infodruck
		{
			get { return GetNullableString(InfodruckFieldID); }
			set { this[InfodruckFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string InfodruckValue
		{
			get { return GetString(InfodruckFieldID); }
		}
		public String RabattText1
		{
			get { return GetNullableString(RabattText1FieldID); }
			set { this[RabattText1FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RabattText1Value
		{
			get { return GetString(RabattText1FieldID); }
		}
		public String RabattText2
		{
			get { return GetNullableString(RabattText2FieldID); }
			set { this[RabattText2FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RabattText2Value
		{
			get { return GetString(RabattText2FieldID); }
		}
		public String RabattText3
		{
			get { return GetNullableString(RabattText3FieldID); }
			set { this[RabattText3FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RabattText3Value
		{
			get { return GetString(RabattText3FieldID); }
		}
		public String ProzentVon
		{
			get { return GetNullableString(ProzentVonFieldID); }
			set { this[ProzentVonFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ProzentVonValue
		{
			get { return GetString(ProzentVonFieldID); }
		}
		/// <summary>
		/// Nettosumme and NettosummeEuro are independent stored decimals, like the Zwischensumme
		/// and Bruttobetrag pairs.
		/// </summary>
		public Nullable<decimal> Nettosumme
		{
			get { return GetNullableDecimal(NettosummeFieldID); }
			set { this[NettosummeFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal NettosummeValue
		{
			get { return GetDecimal(NettosummeFieldID); }
		}
		public Nullable<decimal> NettosummeEuro
		{
			get { return GetNullableDecimal(NettosummeEuroFieldID); }
			set { this[NettosummeEuroFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal NettosummeEuroValue
		{
			get { return GetDecimal(NettosummeEuroFieldID); }
		}
		/// <summary>
		/// Wkz and WkzEuro are string fields, not decimals, each with its own Value twin.
		/// </summary>
		public String Wkz
		{
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WkzValue
		{
			get { return GetString(WkzFieldID); }
		}
		public String Lieferschein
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
		public String WkzEuro
		{
			get { return GetNullableString(WkzEuroFieldID); }
			set { this[WkzEuroFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WkzEuroValue
		{
			get { return GetString(WkzEuroFieldID); }
		}
		public Nullable<decimal> BruttobetragEuro
		{
			get { return GetNullableDecimal(BruttobetragEuroFieldID); }
			set { this[BruttobetragEuroFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BruttobetragEuroValue
		{
			get { return GetDecimal(BruttobetragEuroFieldID); }
		}
		public String EntsprichtText
		{
			get { return GetNullableString(EntsprichtTextFieldID); }
			set { this[EntsprichtTextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EntsprichtTextValue
		{
			get { return GetString(EntsprichtTextFieldID); }
		}
		public String Vorgangsnummer
		{
			get { return GetNullableString(VorgangsnummerFieldID); }
			set { this[VorgangsnummerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VorgangsnummerValue
		{
			get { return GetString(VorgangsnummerFieldID); }
		}
		public String Telefon
		{
			get { return GetNullableString(TelefonFieldID); }
			set { this[TelefonFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TelefonValue
		{
			get { return GetString(TelefonFieldID); }
		}
		public String Telefax
		{
			get { return GetNullableString(TelefaxFieldID); }
			set { this[TelefaxFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string TelefaxValue
		{
			get { return GetString(TelefaxFieldID); }
		}
		public String Rechnungsempfaenger
		{
			get { return GetNullableString(RechnungsempfaengerFieldID); }
			set { this[RechnungsempfaengerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string RechnungsempfaengerValue
		{
			get { return GetString(RechnungsempfaengerFieldID); }
		}
		/// <summary>
		/// Nullable Int32, unlike the string address fields above; RechnungsadresseValue reads it
		/// through GetInt32.
		/// </summary>
		public Nullable<Int32> Rechnungsadresse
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
		public String Archivtext
		{
			get { return GetNullableString(ArchivtextFieldID); }
			set { this[ArchivtextFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ArchivtextValue
		{
			get { return GetString(ArchivtextFieldID); }
		}
		/// <summary>
		/// Exposed as a raw nullable Int16, not converted to bool the way KopftextIstRichtext is,
		/// so callers see and set the stored number directly.
		/// </summary>
		public Nullable<Int16> RabattAbsolut1
		{
			get { return GetNullableInt16(RabattAbsolut1FieldID); }
			set { this[RabattAbsolut1FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 RabattAbsolut1Value
		{
			get { return GetInt16(RabattAbsolut1FieldID); }
		}
		public Nullable<Int16> RabattAbsolut2
		{
			get { return GetNullableInt16(RabattAbsolut2FieldID); }
			set { this[RabattAbsolut2FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 RabattAbsolut2Value
		{
			get { return GetInt16(RabattAbsolut2FieldID); }
		}
		public Nullable<Int16> RabattAbsolut3
		{
			get { return GetNullableInt16(RabattAbsolut3FieldID); }
			set { this[RabattAbsolut3FieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 RabattAbsolut3Value
		{
			get { return GetInt16(RabattAbsolut3FieldID); }
		}
		public String Projektnummer
		{
			get { return GetNullableString(ProjektnummerFieldID); }
			set { this[ProjektnummerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ProjektnummerValue
		{
			get { return GetString(ProjektnummerFieldID); }
		}
		/// <summary>
		/// Also a raw nullable Int16; whatever number is stored is returned as is, with no boolean
		/// mapping.
		/// </summary>
		public Nullable<Int16> Schlussrechnung
		{
			get { return GetNullableInt16(SchlussrechnungFieldID); }
			set { this[SchlussrechnungFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 SchlussrechnungValue
		{
			get { return GetInt16(SchlussrechnungFieldID); }
		}
		/// <summary>
		/// ZwischensummeDiff and ZwischensummeDiffEuro are stored values only; they are not
		/// computed from Zwischensumme or any other field here.
		/// </summary>
		public Nullable<decimal> ZwischensummeDiff
		{
			get { return GetNullableDecimal(ZwischensummeDiffFieldID); }
			set { this[ZwischensummeDiffFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensummeDiffValue
		{
			get { return GetDecimal(ZwischensummeDiffFieldID); }
		}
		public Nullable<decimal> ZwischensummeDiffEuro
		{
			get { return GetNullableDecimal(ZwischensummeDiffEuroFieldID); }
			set { this[ZwischensummeDiffEuroFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensummeDiffEuroValue
		{
			get { return GetDecimal(ZwischensummeDiffEuroFieldID); }
		}
		public String Steuernummer
		{
			get { return GetNullableString(SteuernummerFieldID); }
			set { this[SteuernummerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SteuernummerValue
		{
			get { return GetString(SteuernummerFieldID); }
		}
		public String KundenSteuerNr
		{
			get { return GetNullableString(KundenSteuerNrFieldID); }
			set { this[KundenSteuerNrFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string KundenSteuerNrValue
		{
			get { return GetString(KundenSteuerNrFieldID); }
		}
		/// <summary>
		/// ZwischensumOhneAZR and its Diff field are two more independent decimals with Value
		/// twins.
		/// </summary>
		public Nullable<decimal> ZwischensumOhneAZR
		{
			get { return GetNullableDecimal(ZwischensumOhneAZRFieldID); }
			set { this[ZwischensumOhneAZRFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensumOhneAZRValue
		{
			get { return GetDecimal(ZwischensumOhneAZRFieldID); }
		}
		public Nullable<decimal> ZwischensumOhneAZRDiff
		{
			get { return GetNullableDecimal(ZwischensumOhneAZRDiffFieldID); }
			set { this[ZwischensumOhneAZRDiffFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal ZwischensumOhneAZRDiffValue
		{
			get { return GetDecimal(ZwischensumOhneAZRDiffFieldID); }
		}
		/// <summary>
		/// The WS fields are three strings followed by two decimals, each with the same
		/// nullable/Value pairing as the rest.
		/// </summary>
		public String WSBestellNr
		{
			get { return GetNullableString(WSBestellNrFieldID); }
			set { this[WSBestellNrFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSBestellNrValue
		{
			get { return GetString(WSBestellNrFieldID); }
		}
		public String WSKdNr
		{
			get { return GetNullableString(WSKdNrFieldID); }
			set { this[WSKdNrFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSKdNrValue
		{
			get { return GetString(WSKdNrFieldID); }
		}
		public String WSEmail
		{
			get { return GetNullableString(WSEmailFieldID); }
			set { this[WSEmailFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WSEmailValue
		{
			get { return GetString(WSEmailFieldID); }
		}
		public Nullable<decimal> WSNettobetrag
		{
			get { return GetNullableDecimal(WSNettobetragFieldID); }
			set { this[WSNettobetragFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WSNettobetragValue
		{
			get { return GetDecimal(WSNettobetragFieldID); }
		}
		public Nullable<decimal> WSBruttobetrag
		{
			get { return GetNullableDecimal(WSBruttobetragFieldID); }
			set { this[WSBruttobetragFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal WSBruttobetragValue
		{
			get { return GetDecimal(WSBruttobetragFieldID); }
		}
		public String Belegkennzeichen
		{
			get { return GetNullableString(BelegkennzeichenFieldID); }
			set { this[BelegkennzeichenFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BelegkennzeichenValue
		{
			get { return GetString(BelegkennzeichenFieldID); }
		}
		public String EUSteuernummer
		{
			get { return GetNullableString(EUSteuernummerFieldID); }
			set { this[EUSteuernummerFieldID] = value; }
		}
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EUSteuernummerValue
		{
			get { return GetString(EUSteuernummerFieldID); }
		}
		/// <summary>
		/// Hidden from binding and designers, and returned as whatever byte array GetBytes yields;
		/// there is no nullable or Value twin. The setter writes through the indexer like any other
		/// field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
		
		#region EntityItem overrides
		/// <summary>
		/// Reports this class as the entity type to the base class and to anything that asks the
		/// item for its type.
		/// </summary>
		public override Type EntityType { get { return typeof(TempPrintBelegKopfEKItem); } }
		#endregion

		#region Create & Fetch shortcuts
		/// <summary>
		/// Builds an item in memory with only the three key fields set and attaches the adapter
		/// through the object initializer, which runs after the constructor. Nothing is read from
		/// or written to the store here.
		/// </summary>
		public static TempPrintBelegKopfEKItem Create(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
		{
			return new TempPrintBelegKopfEKItem(connID, infodruckId, infodruckDatum) { Adapter = adapter };
		}
		
		/// <summary>
		/// Convenience overload that fetches with uncommittedSnapshot set to false.
		/// </summary>
		public static TempPrintBelegKopfEKItem Fetch(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Turns the three key values into query clauses and passes them on to the parameter-list
		/// overload of Fetch.
		/// </summary>
		public static TempPrintBelegKopfEKItem Fetch(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			// The snapshot flag is set on the parameter list before the clauses are added and
			// travels with it to the adapter.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Clause names are the same FieldID constants the properties use, so each clause
			// targets the same field that ConnID, InfodruckId and InfodruckDatum read.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			// Hands the finished list to the overload that calls the adapter, so both key-based
			// overloads end in the same adapter call.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Accepts any parameter list, not only key clauses, and returns whatever adapter.Fetch
		/// yields for this type; the result is not checked here.
		/// </summary>
		public static TempPrintBelegKopfEKItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintBelegKopfEKItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the record first: the item handed to TryDelete carries
		/// only the three key fields, and no adapter is assigned to it.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, int infodruckId, DateTime infodruckDatum)
		{
			var item = new TempPrintBelegKopfEKItem(connID, infodruckId, infodruckDatum);
			// Only the IsSucceeded flag of the TryDelete result reaches the caller; any other
			// details in that result are discarded.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion

		#region Protected overrides
		/// <summary>
		/// Overridden with an empty body, so calls on this item do nothing with childEntity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
