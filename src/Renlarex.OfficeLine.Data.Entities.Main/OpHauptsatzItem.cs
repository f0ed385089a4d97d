using System;
using System.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main {

	/// <summary>
	/// Most optional fields come in pairs: a nullable property for normal use, and a ...Value twin
	/// that reads the same field through the non-nullable getter and is kept out of binding and
	/// designers. The key fields KtoKo, OpNr and Mandant, the short Zession and the bool-mapped
	/// flags have no twin.
	/// </summary>
	[Serializable]
	public class OpHauptsatzItem : EntityItem {
		#region Field constants
		/// <summary>
		/// These strings are the keys passed to the indexer, to the Get helpers and, in Fetch, to
		/// AddClauseParameter as query clause names. Renaming a constant changes the field read or
		/// written and the name queried, not just a label.
		/// </summary>
		public const string TanFieldID = "Tan";

		public const string PeriodeFieldID = "Periode";

		public const string KtoArtFieldID = "KtoArt";

		public const string KtoKoFieldID = "KtoKo";

		public const string OpNrFieldID = "OpNr";

		public const string MandantFieldID = "Mandant";

		public const string JournalFieldID = "Journal";

		public const string OpDatumFieldID = "OpDatum";

		public const string AdresseFieldID = "Adresse";

		public const string BelegnummerFieldID = "Belegnummer";

		public const string ReferenzFieldID = "Referenz";

		public const string FaelligkeitFieldID = "Faelligkeit";

		public const string SkontoFaelligkeit1FieldID = "SkontoFaelligkeit1";

		public const string SkontoFaelligkeit2FieldID = "SkontoFaelligkeit2";

		public const string ZahlungskondFieldID = "Zahlungskond";

		public const string InkassoartFieldID = "Inkassoart";

		public const string NettobedingungFieldID = "Nettobedingung";

		public const string Skontobedingung1FieldID = "Skontobedingung1";

		public const string Skontobedingung2FieldID = "Skontobedingung2";

		public const string Skontoprozent1FieldID = "Skontoprozent1";

		public const string Skontoprozent2FieldID = "Skontoprozent2";

		public const string KKGesellschaftFieldID = "KKGesellschaft";

		public const string KKNummerFieldID = "KKNummer";

		public const string KKGueltigkeitFieldID = "KKGueltigkeit";

		public const string KKInhaberFieldID = "KKInhaber";

		public const string KKGenehmigungFieldID = "KKGenehmigung";

		public const string AzvFieldID = "Azv";

		public const string VertreterFieldID = "Vertreter";

		public const string WKzFieldID = "WKz";

		public const string SRechnungFieldID = "SRechnung";

		public const string SRechnungNichtSkontierfaehigFieldID = "SRechnungNichtSkontierfaehig";

		public const string SZahlungFieldID = "SZahlung";

		public const string SAnzahlungFieldID = "SAnzahlung";

		public const string SSkontoFieldID = "SSkonto";

		public const string SProvisionFieldID = "SProvision";

		public const string SRechnungEwFieldID = "SRechnungEw";

		public const string SZahlungEwFieldID = "SZahlungEw";

		public const string SAnzahlungEwFieldID = "SAnzahlungEw";

		public const string IstAusgebuchtFieldID = "IstAusgebucht";

		public const string IstAnzahlungFieldID = "IstAnzahlung";

		public const string IstAnzahlungsrechnungFieldID = "IstAnzahlungsrechnung";

		public const string IstIstVersteuerungFieldID = "IstIstVersteuerung";

		public const string SteuercodeFieldID = "Steuercode";

		public const string MemoFieldID = "Memo";

		public const string KlaerungFieldID = "Klaerung";

		public const string MahnstufeFieldID = "Mahnstufe";

		public const string LetzteMahnungFieldID = "LetzteMahnung";

		public const string MahnlaufFieldID = "Mahnlauf";

		public const string ZahlungsverkehrFieldID = "Zahlungsverkehr";

		public const string ZessionFieldID = "Zession";

		public const string ZessionDatumFieldID = "ZessionDatum";

		public const string ZessionarFieldID = "Zessionar";

		public const string KundeninformationFieldID = "Kundeninformation";

		public const string KeinMahnlaufFieldID = "KeinMahnlauf";

		public const string VStVerguetungFieldID = "VStVerguetung";

		public const string PrenotificationFieldID = "Prenotification";

		public const string WSBestellNrFieldID = "WSBestellNr";

		public const string WSBestellNrProduktportalFieldID = "WSBestellNrProduktportal";

		public const string WSProduktportalFieldID = "WSProduktportal";

		public const string MandatsNummerFieldID = "MandatsNummer";

		public const string ExternerTransaktionsCodeFieldID = "ExternerTransaktionsCode";

		public const string WSWebZahlungsanbieterFieldID = "WSWebZahlungsanbieter";

		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Leaves every field unset. Nullable properties then read as null until they are assigned.
		/// </summary>
		public OpHauptsatzItem() {
		}

		/// <summary>
		/// Sets only the three key fields. Create and Delete both build items this way, so the key
		/// is all such an item carries.
		/// </summary>
		public OpHauptsatzItem(string ktoKo, string opNr, short mandant) {
			KtoKo = ktoKo;
			OpNr = opNr;
			Mandant = mandant;
		}

		/// <summary>
		/// Passes the source to the base Clone. How deep the copy goes is decided there.
		/// </summary>
		public OpHauptsatzItem(OpHauptsatzItem source) {
			Clone(source);
		}
		#endregion

		#region Properties
		/// <summary>
		/// Nullable pattern: the getter uses GetNullableInt32, so an unset field reads as null. The
		/// setter stores whatever is given, including null, under the same ID.
		/// </summary>
		public int? Tan {
			get { return GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}

		/// <summary>
		/// Reads the Tan field through GetInt32 instead of the nullable getter. Browsable(false)
		/// hides it from property grids and designers, and HiddenForDataBinding marks it too, so
		/// the UI normally sees only Tan.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int TanValue {
			get { return GetInt32(TanFieldID); }
		}

		public int? Periode {
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int PeriodeValue {
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>
		/// String fields follow the same split: GetNullableString here, GetString in KtoArtValue.
		/// </summary>
		public string KtoArt {
			get { return GetNullableString(KtoArtFieldID); }
			set { this[KtoArtFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KtoArtValue {
			get { return GetString(KtoArtFieldID); }
		}

		/// <summary>
		/// First key part, read with the plain GetString and given no Value twin. It is also copied
		/// into child items by UpdateConstrainedData and used by GetRelatedOpNebensatz to find
		/// them.
		/// </summary>
		public string KtoKo {
			get { return GetString(KtoKoFieldID); }
			set { this[KtoKoFieldID] = value; }
		}

		/// <summary>
		/// Second key part. Changing it on a loaded item also changes which children
		/// GetRelatedOpNebensatz would fetch and what UpdateConstrainedData writes into child
		/// items.
		/// </summary>
		public string OpNr {
			get { return GetString(OpNrFieldID); }
			set { this[OpNrFieldID] = value; }
		}

		/// <summary>
		/// Third key part, a non-nullable short read through GetInt16. It is passed as-is in Fetch,
		/// Delete and the child lookup.
		/// </summary>
		public short Mandant {
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Nullable short. JournalValue below reads the same field through GetInt16.
		/// </summary>
		public short? Journal {
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short JournalValue {
			get { return GetInt16(JournalFieldID); }
		}

		/// <summary>
		/// Date fields use GetNullableDateTime, so an unset date is null rather than a default
		/// DateTime.
		/// </summary>
		public DateTime? OpDatum {
			get { return GetNullableDateTime(OpDatumFieldID); }
			set { this[OpDatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime OpDatumValue {
			get { return GetDateTime(OpDatumFieldID); }
		}

		public int? Adresse {
			get { return GetNullableInt32(AdresseFieldID); }
			set { this[AdresseFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int AdresseValue {
			get { return GetInt32(AdresseFieldID); }
		}

		public string Belegnummer {
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string BelegnummerValue {
			get { return GetString(BelegnummerFieldID); }
		}

		public string Referenz {
			get { return GetNullableString(ReferenzFieldID); }
			set { this[ReferenzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ReferenzValue {
			get { return GetString(ReferenzFieldID); }
		}

		public DateTime? Faelligkeit {
			get { return GetNullableDateTime(FaelligkeitFieldID); }
			set { this[FaelligkeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime FaelligkeitValue {
			get { return GetDateTime(FaelligkeitFieldID); }
		}

		public DateTime? SkontoFaelligkeit1 {
			get { return GetNullableDateTime(SkontoFaelligkeit1FieldID); }
			set { this[SkontoFaelligkeit1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit1Value {
			get { return GetDateTime(SkontoFaelligkeit1FieldID); }
		}

		public DateTime? SkontoFaelligkeit2 {
			get { return GetNullableDateTime(SkontoFaelligkeit2FieldID); }
			set { this[SkontoFaelligkeit2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime SkontoFaelligkeit2Value {
			get { return GetDateTime(SkontoFaelligkeit2FieldID); }
		}

		public string Zahlungskond {
			get { return GetNullableString(ZahlungskondFieldID); }
			set { this[ZahlungskondFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZahlungskondValue {
			get { return GetString(ZahlungskondFieldID); }
		}

		public string Inkassoart {
			get { return GetNullableString(InkassoartFieldID); }
			set { this[InkassoartFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string InkassoartValue {
			get { return GetString(InkassoartFieldID); }
		}

		public string Nettobedingung {
			get { return GetNullableString(NettobedingungFieldID); }
			set { this[NettobedingungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string NettobedingungValue {
			get { return GetString(NettobedingungFieldID); }
		}

		public string Skontobedingung1 {
			get { return GetNullableString(Skontobedingung1FieldID); }
			set { this[Skontobedingung1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Skontobedingung1Value {
			get { return GetString(Skontobedingung1FieldID); }
		}

		public string Skontobedingung2 {
			get { return GetNullableString(Skontobedingung2FieldID); }
			set { this[Skontobedingung2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string Skontobedingung2Value {
			get { return GetString(Skontobedingung2FieldID); }
		}

		/// <summary>
		/// Decimal fields use GetNullableDecimal. Skontoprozent1Value reads the same field with
		/// GetDecimal.
		/// </summary>
		public decimal? Skontoprozent1 {
			get { return GetNullableDecimal(Skontoprozent1FieldID); }
			set { this[Skontoprozent1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Skontoprozent1Value {
			get { return GetDecimal(Skontoprozent1FieldID); }
		}

		public decimal? Skontoprozent2 {
			get { return GetNullableDecimal(Skontoprozent2FieldID); }
			set { this[Skontoprozent2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal Skontoprozent2Value {
			get { return GetDecimal(Skontoprozent2FieldID); }
		}

		public string KKGesellschaft {
			get { return GetNullableString(KKGesellschaftFieldID); }
			set { this[KKGesellschaftFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKGesellschaftValue {
			get { return GetString(KKGesellschaftFieldID); }
		}

		public string KKNummer {
			get { return GetNullableString(KKNummerFieldID); }
			set { this[KKNummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKNummerValue {
			get { return GetString(KKNummerFieldID); }
		}

		/// <summary>
		/// Stored as a nullable short, not a string or date like the other KK fields.
		/// </summary>
		public short? KKGueltigkeit {
			get { return GetNullableInt16(KKGueltigkeitFieldID); }
			set { this[KKGueltigkeitFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short KKGueltigkeitValue {
			get { return GetInt16(KKGueltigkeitFieldID); }
		}

		public string KKInhaber {
			get { return GetNullableString(KKInhaberFieldID); }
			set { this[KKInhaberFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKInhaberValue {
			get { return GetString(KKInhaberFieldID); }
		}

		public string KKGenehmigung {
			get { return GetNullableString(KKGenehmigungFieldID); }
			set { this[KKGenehmigungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KKGenehmigungValue {
			get { return GetString(KKGenehmigungFieldID); }
		}

		public string Azv {
			get { return GetNullableString(AzvFieldID); }
			set { this[AzvFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string AzvValue {
			get { return GetString(AzvFieldID); }
		}

		public string Vertreter {
			get { return GetNullableString(VertreterFieldID); }
			set { this[VertreterFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VertreterValue {
			get { return GetString(VertreterFieldID); }
		}

		public string WKz {
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WKzValue {
			get { return GetString(WKzFieldID); }
		}

		/// <summary>
		/// The amount fields from here through SAnzahlungEw are all nullable decimals, each with a
		/// GetDecimal-based Value twin.
		/// </summary>
		public decimal? SRechnung {
			get { return GetNullableDecimal(SRechnungFieldID); }
			set { this[SRechnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SRechnungValue {
			get { return GetDecimal(SRechnungFieldID); }
		}

		public decimal? SRechnungNichtSkontierfaehig {
			get { return GetNullableDecimal(SRechnungNichtSkontierfaehigFieldID); }
			set { this[SRechnungNichtSkontierfaehigFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SRechnungNichtSkontierfaehigValue {
			get { return GetDecimal(SRechnungNichtSkontierfaehigFieldID); }
		}

		public decimal? SZahlung {
			get { return GetNullableDecimal(SZahlungFieldID); }
			set { this[SZahlungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SZahlungValue {
			get { return GetDecimal(SZahlungFieldID); }
		}

		public decimal? SAnzahlung {
			get { return GetNullableDecimal(SAnzahlungFieldID); }
			set { this[SAnzahlungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SAnzahlungValue {
			get { return GetDecimal(SAnzahlungFieldID); }
		}

		public decimal? SSkonto {
			get { return GetNullableDecimal(SSkontoFieldID); }
			set { this[SSkontoFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SSkontoValue {
			get { return GetDecimal(SSkontoFieldID); }
		}

		public decimal? SProvision {
			get { return GetNullableDecimal(SProvisionFieldID); }
			set { this[SProvisionFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SProvisionValue {
			get { return GetDecimal(SProvisionFieldID); }
		}

		public decimal? SRechnungEw {
			get { return GetNullableDecimal(SRechnungEwFieldID); }
			set { this[SRechnungEwFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SRechnungEwValue {
			get { return GetDecimal(SRechnungEwFieldID); }
		}

		public decimal? SZahlungEw {
			get { return GetNullableDecimal(SZahlungEwFieldID); }
			set { this[SZahlungEwFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SZahlungEwValue {
			get { return GetDecimal(SZahlungEwFieldID); }
		}

		public decimal? SAnzahlungEw {
			get { return GetNullableDecimal(SAnzahlungEwFieldID); }
			set { this[SAnzahlungEwFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal SAnzahlungEwValue {
			get { return GetDecimal(SAnzahlungEwFieldID); }
		}

		/// <summary>
		/// Stored as a short, not a bool. The getter uses Convert.ToBoolean on the Int16, so any
		/// non-zero value reads true. The setter writes -1 or 0, so a stored 1 reads true and
		/// becomes -1 once the property is set back to true.
		/// </summary>
		public bool IstAusgebucht {
			get { return Convert.ToBoolean(GetInt16(IstAusgebuchtFieldID)); }
			set { if (value) this[IstAusgebuchtFieldID] = ((short)-1); else this[IstAusgebuchtFieldID] = ((short)0); }
		}

		/// <summary>
		/// Same -1/0 short mapping as IstAusgebucht. Any non-zero stored value reads as true.
		/// </summary>
		public bool IstAnzahlung {
			get { return Convert.ToBoolean(GetInt16(IstAnzahlungFieldID)); }
			set { if (value) this[IstAnzahlungFieldID] = ((short)-1); else this[IstAnzahlungFieldID] = ((short)0); }
		}

		/// <summary>
		/// Despite the Ist prefix, this is a raw nullable short with no boolean mapping. Code that
		/// reads or writes it must handle the numeric value itself.
		/// </summary>
		public short? IstAnzahlungsrechnung {
			get { return GetNullableInt16(IstAnzahlungsrechnungFieldID); }
			set { this[IstAnzahlungsrechnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short IstAnzahlungsrechnungValue {
			get { return GetInt16(IstAnzahlungsrechnungFieldID); }
		}

		/// <summary>
		/// Same -1/0 short mapping: set writes -1 or 0, get treats any non-zero value as true.
		/// </summary>
		public bool IstIstVersteuerung {
			get { return Convert.ToBoolean(GetInt16(IstIstVersteuerungFieldID)); }
			set { if (value) this[IstIstVersteuerungFieldID] = ((short)-1); else this[IstIstVersteuerungFieldID] = ((short)0); }
		}

		/// <summary>
		/// Nullable short. SteuercodeValue below gives the GetInt16 reading of the same field.
		/// </summary>
		public short? Steuercode {
			get { return GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short SteuercodeValue {
			get { return GetInt16(SteuercodeFieldID); }
		}

		public string Memo {
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MemoValue {
			get { return GetString(MemoFieldID); }
		}

		/// <summary>
		/// Boolean view over a short field: true is written as -1, false as 0, and any non-zero
		/// stored value reads as true.
		/// </summary>
		public bool Klaerung {
			get { return Convert.ToBoolean(GetInt16(KlaerungFieldID)); }
			set { if (value) this[KlaerungFieldID] = ((short)-1); else this[KlaerungFieldID] = ((short)0); }
		}

		public short? Mahnstufe {
			get { return GetNullableInt16(MahnstufeFieldID); }
			set { this[MahnstufeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MahnstufeValue {
			get { return GetInt16(MahnstufeFieldID); }
		}

		public DateTime? LetzteMahnung {
			get { return GetNullableDateTime(LetzteMahnungFieldID); }
			set { this[LetzteMahnungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime LetzteMahnungValue {
			get { return GetDateTime(LetzteMahnungFieldID); }
		}

		public short? Mahnlauf {
			get { return GetNullableInt16(MahnlaufFieldID); }
			set { this[MahnlaufFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public short MahnlaufValue {
			get { return GetInt16(MahnlaufFieldID); }
		}

		public int? Zahlungsverkehr {
			get { return GetNullableInt32(ZahlungsverkehrFieldID); }
			set { this[ZahlungsverkehrFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public int ZahlungsverkehrValue {
			get { return GetInt32(ZahlungsverkehrFieldID); }
		}

		/// <summary>
		/// Non-nullable short read through GetInt16, with no Value twin, unlike the nullable
		/// ZessionDatum and Zessionar beside it.
		/// </summary>
		public short Zession {
			get { return GetInt16(ZessionFieldID); }
			set { this[ZessionFieldID] = value; }
		}

		public DateTime? ZessionDatum {
			get { return GetNullableDateTime(ZessionDatumFieldID); }
			set { this[ZessionDatumFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime ZessionDatumValue {
			get { return GetDateTime(ZessionDatumFieldID); }
		}

		public string Zessionar {
			get { return GetNullableString(ZessionarFieldID); }
			set { this[ZessionarFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ZessionarValue {
			get { return GetString(ZessionarFieldID); }
		}

		public string Kundeninformation {
			get { return GetNullableString(KundeninformationFieldID); }
			set { this[KundeninformationFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string KundeninformationValue {
			get { return GetString(KundeninformationFieldID); }
		}

		/// <summary>
		/// Same short-to-bool mapping as the other flags: -1 for true, 0 for false, non-zero reads
		/// true.
		/// </summary>
		public bool KeinMahnlauf {
			get { return Convert.ToBoolean(GetInt16(KeinMahnlaufFieldID)); }
			set { if (value) this[KeinMahnlaufFieldID] = ((short)-1); else this[KeinMahnlaufFieldID] = ((short)0); }
		}

		public string VStVerguetung {
			get { return GetNullableString(VStVerguetungFieldID); }
			set { this[VStVerguetungFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string VStVerguetungValue {
			get { return GetString(VStVerguetungFieldID); }
		}

		/// <summary>
		/// Uses the same -1/0 convention. A stored value such as 1 still reads true.
		/// </summary>
		public bool Prenotification {
			get { return Convert.ToBoolean(GetInt16(PrenotificationFieldID)); }
			set { if (value) this[PrenotificationFieldID] = ((short)-1); else this[PrenotificationFieldID] = ((short)0); }
		}

		public string WSBestellNr {
			get { return GetNullableString(WSBestellNrFieldID); }
			set { this[WSBestellNrFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WSBestellNrValue {
			get { return GetString(WSBestellNrFieldID); }
		}

		public string WSBestellNrProduktportal {
			get { return GetNullableString(WSBestellNrProduktportalFieldID); }
			set { this[WSBestellNrProduktportalFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WSBestellNrProduktportalValue {
			get { return GetString(WSBestellNrProduktportalFieldID); }
		}

		public string WSProduktportal {
			get { return GetNullableString(WSProduktportalFieldID); }
			set { this[WSProduktportalFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WSProduktportalValue {
			get { return GetString(WSProduktportalFieldID); }
		}

		public string MandatsNummer {
			get { return GetNullableString(MandatsNummerFieldID); }
			set { this[MandatsNummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string MandatsNummerValue {
			get { return GetString(MandatsNummerFieldID); }
		}

		public string ExternerTransaktionsCode {
			get { return GetNullableString(ExternerTransaktionsCodeFieldID); }
			set { this[ExternerTransaktionsCodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string ExternerTransaktionsCodeValue {
			get { return GetString(ExternerTransaktionsCodeFieldID); }
		}

		public string WSWebZahlungsanbieter {
			get { return GetNullableString(WSWebZahlungsanbieterFieldID); }
			set { this[WSWebZahlungsanbieterFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public string WSWebZahlungsanbieterValue {
			get { return GetString(WSWebZahlungsanbieterFieldID); }
		}

		/// <summary>
		/// Read through GetBytes and stored as given through the indexer. It is kept out of binding
		/// and designers like the Value twins, so the UI never edits it.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp {
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		/// <summary>
		/// Reports this class as the entity type. Base-class code can use it to tell the concrete
		/// kind of item.
		/// </summary>
		public override Type EntityType {
			get {
				return typeof(OpHauptsatzItem);
			}
		}

		#region Relationships
		/// <summary>
		/// TypeContained names OpNebensatzItem as the element type of the returned set, so metadata
		/// consumers know what the collection holds.
		/// </summary>
		[TypeContained(typeof(OpNebensatzItem))]
		public OpNebensatzSet RelatedOpNebensatz {
			get {
				// Looks up a set already cached in the Container under the name
				// "RelatedOpNebensatz". The cast fails if something else was stored under that
				// name.
				OpNebensatzSet child = (OpNebensatzSet)Container.GetChild("RelatedOpNebensatz");
				// On first access the set is built, parented to this item and registered in the
				// Container. Later reads then return the same instance, so edits to its items are
				// not lost to a fresh fetch on every access.
				if (child == null) {
					child = GetRelatedOpNebensatz();
					child.Parent = this;
					Container.AddChild("RelatedOpNebensatz", child);
				}
				return child;
			}
		}
		#endregion

		#region Static factory Methods
		/// <summary>
		/// Builds an item holding only the key and attaches the adapter. Nothing in this method
		/// reads or writes storage; the other fields stay unset until assigned.
		/// </summary>
		public static OpHauptsatzItem Create(IEntityAdapter adapter, string ktoKo, string opNr, short mandant) {
			return new OpHauptsatzItem(ktoKo, opNr, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Convenience overload that passes false for uncommittedSnapshot.
		/// </summary>
		public static OpHauptsatzItem Fetch(IEntityAdapter adapter, string ktoKo, string opNr, short mandant) {
			return Fetch(adapter, ktoKo, opNr, mandant, false);
		}

		/// <summary>
		/// Builds one clause parameter per key part, named by the field-ID constants. The
		/// UncommittedSnapshot flag is set on the list and the lookup is left to the adapter. For
		/// example, ("1000", "R-17", 1) yields clauses KtoKo="1000", OpNr="R-17" and Mandant=1.
		/// </summary>
		public static OpHauptsatzItem Fetch(IEntityAdapter adapter, string ktoKo, string opNr, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(KtoKoFieldID, ktoKo);
			parameters.AddClauseParameter(OpNrFieldID, opNr);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// All Fetch overloads end here. What comes back when no record matches is decided by the
		/// adapter's Fetch&lt;OpHauptsatzItem&gt;.
		/// </summary>
		public static OpHauptsatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
			return adapter.Fetch<OpHauptsatzItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading: it builds a throwaway item carrying only KtoKo, OpNr and
		/// Mandant and hands it to TryDelete. The caller receives only the IsSucceeded flag of the
		/// result.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string ktoKo, string opNr, short mandant) {
			OpHauptsatzItem itemToDelete = new OpHauptsatzItem(ktoKo, opNr, mandant);
			return adapter.TryDelete(itemToDelete).IsSucceeded;
		}
		#endregion Static factory Methods

		#region Relationship Factory Methods
		/// <summary>
		/// A New item returns an empty set without calling the adapter, so unsaved items, including
		/// ones with no adapter, still get a usable collection. Otherwise it fetches children by
		/// this item's key with the uncommitted flag set to false.
		/// </summary>
		public OpNebensatzSet GetRelatedOpNebensatz() {
			if (State == EntityDataState.New) return new OpNebensatzSet();
			return OpNebensatzSet.Fetch(Adapter, KtoKo, OpNr, Mandant, false);
		}
		#endregion Relationship Factory Methods

		#region Other
		/// <summary>
		/// Called with a child entity. For an OpNebensatzItem it overwrites the child's KtoKo, OpNr
		/// and Mandant with this item's key, so the child matches the parent that
		/// GetRelatedOpNebensatz fetches by. Any other entity type is left untouched.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) {
			if (childEntity is OpNebensatzItem) {
				((OpNebensatzItem)childEntity).KtoKo = KtoKo;
				((OpNebensatzItem)childEntity).OpNr = OpNr;
				((OpNebensatzItem)childEntity).Mandant = Mandant;
				// Ends the method after the key copy. No other child types are handled.
				return;
			}
		}

		#endregion Other
	}
}
