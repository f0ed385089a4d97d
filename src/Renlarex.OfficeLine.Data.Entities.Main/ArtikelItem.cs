using System;
using System.ComponentModel;
using System.Linq;
using System.Data;
using System.Text; 

using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region ArtikelItem
	/// <summary>
	/// OfficeLine Entity Mapped ItemObject for Artikel.
	/// </summary>
	[Serializable()]
	public class ArtikelItem : EntityItem
	{
		#region FieldInfo
		/// <summary>
		/// Database mapped field info for Field Artikelnummer.
		/// </summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";
		/// <summary>
		/// Database mapped field info for Field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		/// Database mapped field info for Field Bezeichnung1.
		/// </summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		/// <summary>
		/// Database mapped field info for Field Bezeichnung2.
		/// </summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		/// <summary>
		/// Database mapped field info for Field Matchcode.
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";
		/// <summary>
		/// Database mapped field info for Field Langtext.
		/// </summary>
		public const string LangtextFieldID = "Langtext";
		/// <summary>
		/// Database mapped field info for Field Dimensionstext.
		/// </summary>
		public const string DimensionstextFieldID = "Dimensionstext";
		/// <summary>
		/// Database mapped field info for Field DimensionstextHTML.
		/// </summary>
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";
		/// <summary>
		/// Database mapped field info for Field DimensionstextRTF.
		/// </summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		/// <summary>
		/// Database mapped field info for Field Memo.
		/// </summary>
		public const string MemoFieldID = "Memo";
		/// <summary>
		/// Database mapped field info for Field Artikelgruppe.
		/// </summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";
		/// <summary>
		/// Database mapped field info for Field Ersatzartikelnummer.
		/// </summary>
		public const string ErsatzartikelnummerFieldID = "Ersatzartikelnummer";
		/// <summary>
		/// Database mapped field info for Field Hersteller.
		/// </summary>
		public const string HerstellerFieldID = "Hersteller";
		/// <summary>
		/// Database mapped field info for Field HArtikelnummer.
		/// </summary>
		public const string HArtikelnummerFieldID = "HArtikelnummer";
		/// <summary>
		/// Database mapped field info for Field Steuerklasse.
		/// </summary>
		public const string SteuerklasseFieldID = "Steuerklasse";
		/// <summary>
		/// Database mapped field info for Field Erloescode.
		/// </summary>
		public const string ErloescodeFieldID = "Erloescode";
		/// <summary>
		/// Database mapped field info for Field Wareneingangscode.
		/// </summary>
		public const string WareneingangscodeFieldID = "Wareneingangscode";
		/// <summary>
		/// Database mapped field info for Field Wareneinsatzcode.
		/// </summary>
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";
		/// <summary>
		/// Database mapped field info for Field Warenbestandcode.
		/// </summary>
		public const string WarenbestandcodeFieldID = "Warenbestandcode";
		/// <summary>
		/// Database mapped field info for Field SachkontoVK.
		/// </summary>
		public const string SachkontoVKFieldID = "SachkontoVK";
		/// <summary>
		/// Database mapped field info for Field SachkontoEK.
		/// </summary>
		public const string SachkontoEKFieldID = "SachkontoEK";
		/// <summary>
		/// Database mapped field info for Field SachkontoWZ.
		/// </summary>
		public const string SachkontoWZFieldID = "SachkontoWZ";
		/// <summary>
		/// Database mapped field info for Field SachkontoWB.
		/// </summary>
		public const string SachkontoWBFieldID = "SachkontoWB";
		/// <summary>
		/// Database mapped field info for Field IstEinmalartikel.
		/// </summary>
		public const string IstEinmalartikelFieldID = "IstEinmalartikel";
		/// <summary>
		/// Database mapped field info for Field IstProvisionierbar.
		/// </summary>
		public const string IstProvisionierbarFieldID = "IstProvisionierbar";
		/// <summary>
		/// Database mapped field info for Field Nachweispflicht.
		/// </summary>
		public const string NachweispflichtFieldID = "Nachweispflicht";
		/// <summary>
		/// Database mapped field info for Field Verkaufsmengeneinheit.
		/// </summary>
		public const string VerkaufsmengeneinheitFieldID = "Verkaufsmengeneinheit";
		/// <summary>
		/// Database mapped field info for Field MengenberechnungVK.
		/// </summary>
		public const string MengenberechnungVKFieldID = "MengenberechnungVK";
		/// <summary>
		/// Database mapped field info for Field DezimalstellenVK.
		/// </summary>
		public const string DezimalstellenVKFieldID = "DezimalstellenVK";
		/// <summary>
		/// Database mapped field info for Field UmrechnungsfaktorVK.
		/// </summary>
		public const string UmrechnungsfaktorVKFieldID = "UmrechnungsfaktorVK";
		/// <summary>
		/// Database mapped field info for Field VerpackungseinheitVK.
		/// </summary>
		public const string VerpackungseinheitVKFieldID = "VerpackungseinheitVK";
		/// <summary>
		/// Database mapped field info for Field UmrechnungsfaktorVPVK.
		/// </summary>
		public const string UmrechnungsfaktorVPVKFieldID = "UmrechnungsfaktorVPVK";
		/// <summary>
		/// Database mapped field info for Field PreiseinheitVK.
		/// </summary>
		public const string PreiseinheitVKFieldID = "PreiseinheitVK";
		/// <summary>
		/// Database mapped field info for Field Basismengeneinheit.
		/// </summary>
		public const string BasismengeneinheitFieldID = "Basismengeneinheit";
		/// <summary>
		/// Database mapped field info for Field DezimalstellenBasis.
		/// </summary>
		public const string DezimalstellenBasisFieldID = "DezimalstellenBasis";
		/// <summary>
		/// Database mapped field info for Field Lagermengeneinheit.
		/// </summary>
		public const string LagermengeneinheitFieldID = "Lagermengeneinheit";
		/// <summary>
		/// Database mapped field info for Field DezimalstellenLager.
		/// </summary>
		public const string DezimalstellenLagerFieldID = "DezimalstellenLager";
		/// <summary>
		/// Database mapped field info for Field UmrechnungsFaktorLME.
		/// </summary>
		public const string UmrechnungsFaktorLMEFieldID = "UmrechnungsFaktorLME";
		/// <summary>
		/// Database mapped field info for Field Lagerfuehrung.
		/// </summary>
		public const string LagerfuehrungFieldID = "Lagerfuehrung";
		/// <summary>
		/// Database mapped field info for Field Lagerplatzzuordnung.
		/// </summary>
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";
		/// <summary>
		/// Database mapped field info for Field Gewichtseinheit.
		/// </summary>
		public const string GewichtseinheitFieldID = "Gewichtseinheit";
		/// <summary>
		/// Database mapped field info for Field PreispflegeEK.
		/// </summary>
		public const string PreispflegeEKFieldID = "PreispflegeEK";
		/// <summary>
		/// Database mapped field info for Field IstBestellartikel.
		/// </summary>
		public const string IstBestellartikelFieldID = "IstBestellartikel";
		/// <summary>
		/// Database mapped field info for Field IstVerkaufsartikel.
		/// </summary>
		public const string IstVerkaufsartikelFieldID = "IstVerkaufsartikel";
		/// <summary>
		/// Database mapped field info for Field Stuecklistentyp.
		/// </summary>
		public const string StuecklistentypFieldID = "Stuecklistentyp";
		/// <summary>
		/// Database mapped field info for Field IstKundenkartei.
		/// </summary>
		public const string IstKundenkarteiFieldID = "IstKundenkartei";
		/// <summary>
		/// Database mapped field info for Field IstLieferantenkartei.
		/// </summary>
		public const string IstLieferantenkarteiFieldID = "IstLieferantenkartei";
		/// <summary>
		/// Database mapped field info for Field IstRabattfaehig.
		/// </summary>
		public const string IstRabattfaehigFieldID = "IstRabattfaehig";
		/// <summary>
		/// Database mapped field info for Field Gemeinkostenzuschlag.
		/// </summary>
		public const string GemeinkostenzuschlagFieldID = "Gemeinkostenzuschlag";
		/// <summary>
		/// Database mapped field info for Field Bezugskostenzuschlag.
		/// </summary>
		public const string BezugskostenzuschlagFieldID = "Bezugskostenzuschlag";
		/// <summary>
		/// Database mapped field info for Field Gewinnzuschlag.
		/// </summary>
		public const string GewinnzuschlagFieldID = "Gewinnzuschlag";
		/// <summary>
		/// Database mapped field info for Field Bewertungssatz.
		/// </summary>
		public const string BewertungssatzFieldID = "Bewertungssatz";
		/// <summary>
		/// Database mapped field info for Field Kostenstelle.
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";
		/// <summary>
		/// Database mapped field info for Field Kostentraeger.
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";
		/// <summary>
		/// Database mapped field info for Field IstFavorit.
		/// </summary>
		public const string IstFavoritFieldID = "IstFavorit";
		/// <summary>
		/// Database mapped field info for Field IstVorlage.
		/// </summary>
		public const string IstVorlageFieldID = "IstVorlage";
		/// <summary>
		/// Database mapped field info for Field Chargenpflicht.
		/// </summary>
		public const string ChargenpflichtFieldID = "Chargenpflicht";
		/// <summary>
		/// Database mapped field info for Field Warennummer.
		/// </summary>
		public const string WarennummerFieldID = "Warennummer";
		/// <summary>
		/// Database mapped field info for Field Ursprungsregion.
		/// </summary>
		public const string UrsprungsregionFieldID = "Ursprungsregion";
		/// <summary>
		/// Database mapped field info for Field Bestimmungsregion.
		/// </summary>
		public const string BestimmungsregionFieldID = "Bestimmungsregion";
		/// <summary>
		/// Database mapped field info for Field Rabattgruppe.
		/// </summary>
		public const string RabattgruppeFieldID = "Rabattgruppe";
		/// <summary>
		/// Database mapped field info for Field Laenge.
		/// </summary>
		public const string LaengeFieldID = "Laenge";
		/// <summary>
		/// Database mapped field info for Field Breite.
		/// </summary>
		public const string BreiteFieldID = "Breite";
		/// <summary>
		/// Database mapped field info for Field Hoehe.
		/// </summary>
		public const string HoeheFieldID = "Hoehe";
		/// <summary>
		/// Database mapped field info for Field IntrastatMengeneinheit.
		/// </summary>
		public const string IntrastatMengeneinheitFieldID = "IntrastatMengeneinheit";
		/// <summary>
		/// Database mapped field info for Field UmrechnungsfaktorIntraME.
		/// </summary>
		public const string UmrechnungsfaktorIntraMEFieldID = "UmrechnungsfaktorIntraME";
		/// <summary>
		/// Database mapped field info for Field DezimalstellenIntraME.
		/// </summary>
		public const string DezimalstellenIntraMEFieldID = "DezimalstellenIntraME";
		/// <summary>
		/// Database mapped field info for Field Hauptartikelgruppe.
		/// </summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";
		/// <summary>
		/// Database mapped field info for Field Vaterartikelgruppe.
		/// </summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";
		/// <summary>
		/// Database mapped field info for Field Grundpreiseinheit.
		/// </summary>
		public const string GrundpreiseinheitFieldID = "Grundpreiseinheit";
		/// <summary>
		/// Database mapped field info for Field UmrechnungsfaktorGP.
		/// </summary>
		public const string UmrechnungsfaktorGPFieldID = "UmrechnungsfaktorGP";
		/// <summary>
		/// Database mapped field info for Field GrundpreisBasis.
		/// </summary>
		public const string GrundpreisBasisFieldID = "GrundpreisBasis";
		/// <summary>
		/// Database mapped field info for Field PlatzID.
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";
		/// <summary>
		/// Database mapped field info for Field Entnahmeverfahren.
		/// </summary>
		public const string EntnahmeverfahrenFieldID = "Entnahmeverfahren";
		/// <summary>
		/// Database mapped field info for Field Variante.
		/// </summary>
		public const string VarianteFieldID = "Variante";
		/// <summary>
		/// Database mapped field info for Field Inventurmethode.
		/// </summary>
		public const string InventurmethodeFieldID = "Inventurmethode";
		/// <summary>
		/// Database mapped field info for Field Aktiv.
		/// </summary>
		public const string AktivFieldID = "Aktiv";
		/// <summary>
		/// Database mapped field info for Field Artikelart.
		/// </summary>
		public const string ArtikelartFieldID = "Artikelart";
		/// <summary>
		/// Database mapped field info for Field RessourcenRef.
		/// </summary>
		public const string RessourcenRefFieldID = "RessourcenRef";
		/// <summary>
		/// Database mapped field info for Field Zeichnungsnummer.
		/// </summary>
		public const string ZeichnungsnummerFieldID = "Zeichnungsnummer";
		/// <summary>
		/// Database mapped field info for Field GemeinkostenID.
		/// </summary>
		public const string GemeinkostenIDFieldID = "GemeinkostenID";
		/// <summary>
		/// Database mapped field info for Field MinimaleLosgroesse.
		/// </summary>
		public const string MinimaleLosgroesseFieldID = "MinimaleLosgroesse";
		/// <summary>
		/// Database mapped field info for Field MaximaleLosgroesse.
		/// </summary>
		public const string MaximaleLosgroesseFieldID = "MaximaleLosgroesse";
		/// <summary>
		/// Database mapped field info for Field IstFertigungsartikel.
		/// </summary>
		public const string IstFertigungsartikelFieldID = "IstFertigungsartikel";
		/// <summary>
		/// Database mapped field info for Field IstUnterbaugruppe.
		/// </summary>
		public const string IstUnterbaugruppeFieldID = "IstUnterbaugruppe";
		/// <summary>
		/// Database mapped field info for Field IstErsatzteil.
		/// </summary>
		public const string IstErsatzteilFieldID = "IstErsatzteil";
		/// <summary>
		/// Database mapped field info for Field IstVerschleissteil.
		/// </summary>
		public const string IstVerschleissteilFieldID = "IstVerschleissteil";
		/// <summary>
		/// Database mapped field info for Field Schwundart.
		/// </summary>
		public const string SchwundartFieldID = "Schwundart";
		/// <summary>
		/// Database mapped field info for Field Schwund.
		/// </summary>
		public const string SchwundFieldID = "Schwund";
		/// <summary>
		/// Database mapped field info for Field PKonfigIstKonfigArtikel.
		/// </summary>
		public const string PKonfigIstKonfigArtikelFieldID = "PKonfigIstKonfigArtikel";
		/// <summary>
		/// Database mapped field info for Field PKonfigAnwendung.
		/// </summary>
		public const string PKonfigAnwendungFieldID = "PKonfigAnwendung";
		/// <summary>
		/// Database mapped field info for Field IstFremdleistung.
		/// </summary>
		public const string IstFremdleistungFieldID = "IstFremdleistung";
		/// <summary>
		/// Database mapped field info for Field KalkulationsLosgroesse.
		/// </summary>
		public const string KalkulationsLosgroesseFieldID = "KalkulationsLosgroesse";
		/// <summary>
		/// Database mapped field info for Field Ursprungsland.
		/// </summary>
		public const string UrsprungslandFieldID = "Ursprungsland";
		/// <summary>
		/// Database mapped field info for Field StatWertEingang.
		/// </summary>
		public const string StatWertEingangFieldID = "StatWertEingang";
		/// <summary>
		/// Database mapped field info for Field StatWertVersendung.
		/// </summary>
		public const string StatWertVersendungFieldID = "StatWertVersendung";
		/// <summary>
		/// Database mapped field info for Field Eigenmasse.
		/// </summary>
		public const string EigenmasseFieldID = "Eigenmasse";
		/// <summary>
		/// Database mapped field info for Field StatVerfahren.
		/// </summary>
		public const string StatVerfahrenFieldID = "StatVerfahren";
		/// <summary>
		/// Database mapped field info for Field DezimalstellenPreis.
		/// </summary>
		public const string DezimalstellenPreisFieldID = "DezimalstellenPreis";
		/// <summary>
		/// Database mapped field info for Field Verbrauchsteuer.
		/// </summary>
		public const string VerbrauchsteuerFieldID = "Verbrauchsteuer";
		/// <summary>
		/// Database mapped field info for Field Besteuerungsart.
		/// </summary>
		public const string BesteuerungsartFieldID = "Besteuerungsart";
		/// <summary>
		/// Database mapped field info for Field LangtextHTML.
		/// </summary>
		public const string LangtextHTMLFieldID = "LangtextHTML";
		/// <summary>
		/// Database mapped field info for Field LangtextRTF.
		/// </summary>
		public const string LangtextRTFFieldID = "LangtextRTF";
		/// <summary>
		/// Database mapped field info for Field Herkunft.
		/// </summary>
		public const string HerkunftFieldID = "Herkunft";
		/// <summary>
		/// Database mapped field info for Field IstSkontierfaehig.
		/// </summary>
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";
		/// <summary>
		/// Database mapped field info for Field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="ArtikelItem"/> class.
		/// </summary>
		public ArtikelItem():
		base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArtikelItem"/> class.
		/// </summary>
		public ArtikelItem(
			string artikelnummer, 
			Int16 mandant) 
		{
			// Sets only the two key fields; all other fields stay unset until they are assigned or
			// loaded.
			this.Artikelnummer = artikelnummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="ArtikelItem"/> class.
		/// </summary>
		public ArtikelItem(ArtikelItem source)
		{
			// Takes its field values from the source through the base Clone.
			base.Clone(source);
		}
		#endregion

		#region Properties
		/// <summary>
		/// Gets/Sets value of Artikelnummer.
		/// </summary>
		public string Artikelnummer
		{
			// Key field of the item, together with Mandant. Fetch, Delete and the child links all
			// use this pair.
			get { return this.GetString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of Mandant.
		/// </summary>
		public Int16 Mandant
		{
			// Client part of the composite key; it is copied into every related child by
			// UpdateConstrainedData.
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of Bezeichnung1.
		/// </summary>
		public string Bezeichnung1
		{
			// Nullable accessor; the matching ...Value property reads the same field through the
			// non-nullable getter.
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}
		/// <summary>
		/// Get only value of Bezeichnung1.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value
		{
			// Read-only and hidden from data binding and designers. It reads the same stored field
			// as Bezeichnung1 through the non-nullable getter.
			get { return this.GetString(Bezeichnung1FieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Bezeichnung2.
		/// </summary>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}
		/// <summary>
		/// Get only value of Bezeichnung2.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return this.GetString(Bezeichnung2FieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Matchcode.
		/// </summary>
		public string Matchcode
		{
			get { return this.GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Matchcode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string MatchcodeValue
		{
			get { return this.GetString(MatchcodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Langtext.
		/// </summary>
		public string Langtext
		{
			get { return this.GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Langtext.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextValue
		{
			get { return this.GetString(LangtextFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Dimensionstext.
		/// </summary>
		public string Dimensionstext
		{
			get { return this.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Dimensionstext.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextValue
		{
			get { return this.GetString(DimensionstextFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DimensionstextHTML.
		/// </summary>
		public string DimensionstextHTML
		{
			get { return this.GetNullableString(DimensionstextHTMLFieldID); }
			set { this[DimensionstextHTMLFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DimensionstextHTML.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get { return this.GetString(DimensionstextHTMLFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DimensionstextRTF.
		/// </summary>
		public string DimensionstextRTF
		{
			get { return this.GetNullableString(DimensionstextRTFFieldID); }
			set { this[DimensionstextRTFFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DimensionstextRTF.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue
		{
			get { return this.GetString(DimensionstextRTFFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Memo.
		/// </summary>
		public string Memo
		{
			get { return this.GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Memo.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string MemoValue
		{
			get { return this.GetString(MemoFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Artikelgruppe.
		/// </summary>
		public string Artikelgruppe
		{
			get { return this.GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Artikelgruppe.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return this.GetString(ArtikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Ersatzartikelnummer.
		/// </summary>
		public string Ersatzartikelnummer
		{
			get { return this.GetNullableString(ErsatzartikelnummerFieldID); }
			set { this[ErsatzartikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Ersatzartikelnummer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ErsatzartikelnummerValue
		{
			get { return this.GetString(ErsatzartikelnummerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Hersteller.
		/// </summary>
		public string Hersteller
		{
			get { return this.GetNullableString(HerstellerFieldID); }
			set { this[HerstellerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Hersteller.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string HerstellerValue
		{
			get { return this.GetString(HerstellerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of HArtikelnummer.
		/// </summary>
		public string HArtikelnummer
		{
			get { return this.GetNullableString(HArtikelnummerFieldID); }
			set { this[HArtikelnummerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of HArtikelnummer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string HArtikelnummerValue
		{
			get { return this.GetString(HArtikelnummerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Steuerklasse.
		/// </summary>
		public Int16? Steuerklasse
		{
			// Nullable Int16; SteuerklasseValue reads the same field through the non-nullable
			// getter.
			get { return this.GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Steuerklasse.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 SteuerklasseValue
		{
			get { return this.GetInt16(SteuerklasseFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Erloescode.
		/// </summary>
		public Int16? Erloescode
		{
			get { return this.GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Erloescode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ErloescodeValue
		{
			get { return this.GetInt16(ErloescodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Wareneingangscode.
		/// </summary>
		public Int16? Wareneingangscode
		{
			get { return this.GetNullableInt16(WareneingangscodeFieldID); }
			set { this[WareneingangscodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Wareneingangscode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 WareneingangscodeValue
		{
			get { return this.GetInt16(WareneingangscodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Wareneinsatzcode.
		/// </summary>
		public Int16? Wareneinsatzcode
		{
			get { return this.GetNullableInt16(WareneinsatzcodeFieldID); }
			set { this[WareneinsatzcodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Wareneinsatzcode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 WareneinsatzcodeValue
		{
			get { return this.GetInt16(WareneinsatzcodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Warenbestandcode.
		/// </summary>
		public Int16? Warenbestandcode
		{
			get { return this.GetNullableInt16(WarenbestandcodeFieldID); }
			set { this[WarenbestandcodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Warenbestandcode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 WarenbestandcodeValue
		{
			get { return this.GetInt16(WarenbestandcodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of SachkontoVK.
		/// </summary>
		public string SachkontoVK
		{
			get { return this.GetNullableString(SachkontoVKFieldID); }
			set { this[SachkontoVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of SachkontoVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoVKValue
		{
			get { return this.GetString(SachkontoVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of SachkontoEK.
		/// </summary>
		public string SachkontoEK
		{
			get { return this.GetNullableString(SachkontoEKFieldID); }
			set { this[SachkontoEKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of SachkontoEK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoEKValue
		{
			get { return this.GetString(SachkontoEKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of SachkontoWZ.
		/// </summary>
		public string SachkontoWZ
		{
			get { return this.GetNullableString(SachkontoWZFieldID); }
			set { this[SachkontoWZFieldID] = value; }
		}
		/// <summary>
		/// Get only value of SachkontoWZ.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWZValue
		{
			get { return this.GetString(SachkontoWZFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of SachkontoWB.
		/// </summary>
		public string SachkontoWB
		{
			get { return this.GetNullableString(SachkontoWBFieldID); }
			set { this[SachkontoWBFieldID] = value; }
		}
		/// <summary>
		/// Get only value of SachkontoWB.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string SachkontoWBValue
		{
			get { return this.GetString(SachkontoWBFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstEinmalartikel.
		/// </summary>
		public bool IstEinmalartikel
		{
			// Any non-zero stored value reads as true (see IstEinmalartikel's setter for the -1/0
			// storage rule).
			get { return Convert.ToBoolean(this.GetInt16(IstEinmalartikelFieldID)); }
			// Flags are stored as Int16: true is written as -1 and false as 0. The getter uses
			// Convert.ToBoolean, so any non-zero stored value reads as true. For example, -1 and 1
			// both read true, and only 0 reads false. Writes always use -1, so keep that value if
			// other code compares the raw field.
			set { this[IstEinmalartikelFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstProvisionierbar.
		/// </summary>
		public bool IstProvisionierbar
		{
			get { return Convert.ToBoolean(this.GetInt16(IstProvisionierbarFieldID)); }
			set { this[IstProvisionierbarFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Nachweispflicht.
		/// </summary>
		public Int16? Nachweispflicht
		{
			get { return this.GetNullableInt16(NachweispflichtFieldID); }
			set { this[NachweispflichtFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Nachweispflicht.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 NachweispflichtValue
		{
			get { return this.GetInt16(NachweispflichtFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Verkaufsmengeneinheit.
		/// </summary>
		public string Verkaufsmengeneinheit
		{
			get { return this.GetNullableString(VerkaufsmengeneinheitFieldID); }
			set { this[VerkaufsmengeneinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Verkaufsmengeneinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string VerkaufsmengeneinheitValue
		{
			get { return this.GetString(VerkaufsmengeneinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of MengenberechnungVK.
		/// </summary>
		public string MengenberechnungVK
		{
			get { return this.GetNullableString(MengenberechnungVKFieldID); }
			set { this[MengenberechnungVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of MengenberechnungVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string MengenberechnungVKValue
		{
			get { return this.GetString(MengenberechnungVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DezimalstellenVK.
		/// </summary>
		public Int16? DezimalstellenVK
		{
			get { return this.GetNullableInt16(DezimalstellenVKFieldID); }
			set { this[DezimalstellenVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DezimalstellenVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DezimalstellenVKValue
		{
			get { return this.GetInt16(DezimalstellenVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of UmrechnungsfaktorVK.
		/// </summary>
		public decimal? UmrechnungsfaktorVK
		{
			// Nullable decimal; the ...Value variant reads the same field through the non-nullable
			// getter.
			get { return this.GetNullableDecimal(UmrechnungsfaktorVKFieldID); }
			set { this[UmrechnungsfaktorVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of UmrechnungsfaktorVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsfaktorVKValue
		{
			get { return this.GetDecimal(UmrechnungsfaktorVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of VerpackungseinheitVK.
		/// </summary>
		public string VerpackungseinheitVK
		{
			get { return this.GetNullableString(VerpackungseinheitVKFieldID); }
			set { this[VerpackungseinheitVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of VerpackungseinheitVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string VerpackungseinheitVKValue
		{
			get { return this.GetString(VerpackungseinheitVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of UmrechnungsfaktorVPVK.
		/// </summary>
		public decimal? UmrechnungsfaktorVPVK
		{
			get { return this.GetNullableDecimal(UmrechnungsfaktorVPVKFieldID); }
			set { this[UmrechnungsfaktorVPVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of UmrechnungsfaktorVPVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsfaktorVPVKValue
		{
			get { return this.GetDecimal(UmrechnungsfaktorVPVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of PreiseinheitVK.
		/// </summary>
		public Int16? PreiseinheitVK
		{
			get { return this.GetNullableInt16(PreiseinheitVKFieldID); }
			set { this[PreiseinheitVKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of PreiseinheitVK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 PreiseinheitVKValue
		{
			get { return this.GetInt16(PreiseinheitVKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Basismengeneinheit.
		/// </summary>
		public string Basismengeneinheit
		{
			get { return this.GetNullableString(BasismengeneinheitFieldID); }
			set { this[BasismengeneinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Basismengeneinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BasismengeneinheitValue
		{
			get { return this.GetString(BasismengeneinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DezimalstellenBasis.
		/// </summary>
		public Int16? DezimalstellenBasis
		{
			get { return this.GetNullableInt16(DezimalstellenBasisFieldID); }
			set { this[DezimalstellenBasisFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DezimalstellenBasis.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DezimalstellenBasisValue
		{
			get { return this.GetInt16(DezimalstellenBasisFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Lagermengeneinheit.
		/// </summary>
		public string Lagermengeneinheit
		{
			get { return this.GetNullableString(LagermengeneinheitFieldID); }
			set { this[LagermengeneinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Lagermengeneinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LagermengeneinheitValue
		{
			get { return this.GetString(LagermengeneinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DezimalstellenLager.
		/// </summary>
		public Int16? DezimalstellenLager
		{
			get { return this.GetNullableInt16(DezimalstellenLagerFieldID); }
			set { this[DezimalstellenLagerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DezimalstellenLager.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DezimalstellenLagerValue
		{
			get { return this.GetInt16(DezimalstellenLagerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of UmrechnungsFaktorLME.
		/// </summary>
		public decimal? UmrechnungsFaktorLME
		{
			get { return this.GetNullableDecimal(UmrechnungsFaktorLMEFieldID); }
			set { this[UmrechnungsFaktorLMEFieldID] = value; }
		}
		/// <summary>
		/// Get only value of UmrechnungsFaktorLME.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsFaktorLMEValue
		{
			get { return this.GetDecimal(UmrechnungsFaktorLMEFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Lagerfuehrung.
		/// </summary>
		public bool Lagerfuehrung
		{
			get { return Convert.ToBoolean(this.GetInt16(LagerfuehrungFieldID)); }
			set { this[LagerfuehrungFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Lagerplatzzuordnung.
		/// </summary>
		public bool Lagerplatzzuordnung
		{
			get { return Convert.ToBoolean(this.GetInt16(LagerplatzzuordnungFieldID)); }
			set { this[LagerplatzzuordnungFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Gewichtseinheit.
		/// </summary>
		public string Gewichtseinheit
		{
			get { return this.GetNullableString(GewichtseinheitFieldID); }
			set { this[GewichtseinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Gewichtseinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string GewichtseinheitValue
		{
			get { return this.GetString(GewichtseinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of PreispflegeEK.
		/// </summary>
		public Int16? PreispflegeEK
		{
			get { return this.GetNullableInt16(PreispflegeEKFieldID); }
			set { this[PreispflegeEKFieldID] = value; }
		}
		/// <summary>
		/// Get only value of PreispflegeEK.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 PreispflegeEKValue
		{
			get { return this.GetInt16(PreispflegeEKFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstBestellartikel.
		/// </summary>
		public bool IstBestellartikel
		{
			get { return Convert.ToBoolean(this.GetInt16(IstBestellartikelFieldID)); }
			set { this[IstBestellartikelFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstVerkaufsartikel.
		/// </summary>
		public bool IstVerkaufsartikel
		{
			get { return Convert.ToBoolean(this.GetInt16(IstVerkaufsartikelFieldID)); }
			set { this[IstVerkaufsartikelFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Stuecklistentyp.
		/// </summary>
		public Int16? Stuecklistentyp
		{
			get { return this.GetNullableInt16(StuecklistentypFieldID); }
			set { this[StuecklistentypFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Stuecklistentyp.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StuecklistentypValue
		{
			get { return this.GetInt16(StuecklistentypFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstKundenkartei.
		/// </summary>
		public bool IstKundenkartei
		{
			get { return Convert.ToBoolean(this.GetInt16(IstKundenkarteiFieldID)); }
			set { this[IstKundenkarteiFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstLieferantenkartei.
		/// </summary>
		public bool IstLieferantenkartei
		{
			get { return Convert.ToBoolean(this.GetInt16(IstLieferantenkarteiFieldID)); }
			set { this[IstLieferantenkarteiFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstRabattfaehig.
		/// </summary>
		public bool IstRabattfaehig
		{
			get { return Convert.ToBoolean(this.GetInt16(IstRabattfaehigFieldID)); }
			set { this[IstRabattfaehigFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Gemeinkostenzuschlag.
		/// </summary>
		public decimal? Gemeinkostenzuschlag
		{
			get { return this.GetNullableDecimal(GemeinkostenzuschlagFieldID); }
			set { this[GemeinkostenzuschlagFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Gemeinkostenzuschlag.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal GemeinkostenzuschlagValue
		{
			get { return this.GetDecimal(GemeinkostenzuschlagFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Bezugskostenzuschlag.
		/// </summary>
		public decimal? Bezugskostenzuschlag
		{
			get { return this.GetNullableDecimal(BezugskostenzuschlagFieldID); }
			set { this[BezugskostenzuschlagFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Bezugskostenzuschlag.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal BezugskostenzuschlagValue
		{
			get { return this.GetDecimal(BezugskostenzuschlagFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Gewinnzuschlag.
		/// </summary>
		public decimal? Gewinnzuschlag
		{
			get { return this.GetNullableDecimal(GewinnzuschlagFieldID); }
			set { this[GewinnzuschlagFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Gewinnzuschlag.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal GewinnzuschlagValue
		{
			get { return this.GetDecimal(GewinnzuschlagFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Bewertungssatz.
		/// </summary>
		public string Bewertungssatz
		{
			get { return this.GetNullableString(BewertungssatzFieldID); }
			set { this[BewertungssatzFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Bewertungssatz.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BewertungssatzValue
		{
			get { return this.GetString(BewertungssatzFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Kostenstelle.
		/// </summary>
		public string Kostenstelle
		{
			get { return this.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Kostenstelle.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get { return this.GetString(KostenstelleFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Kostentraeger.
		/// </summary>
		public string Kostentraeger
		{
			get { return this.GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Kostentraeger.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string KostentraegerValue
		{
			get { return this.GetString(KostentraegerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstFavorit.
		/// </summary>
		public bool IstFavorit
		{
			get { return Convert.ToBoolean(this.GetInt16(IstFavoritFieldID)); }
			set { this[IstFavoritFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstVorlage.
		/// </summary>
		public bool IstVorlage
		{
			get { return Convert.ToBoolean(this.GetInt16(IstVorlageFieldID)); }
			set { this[IstVorlageFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Chargenpflicht.
		/// </summary>
		public Int16? Chargenpflicht
		{
			get { return this.GetNullableInt16(ChargenpflichtFieldID); }
			set { this[ChargenpflichtFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Chargenpflicht.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ChargenpflichtValue
		{
			get { return this.GetInt16(ChargenpflichtFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Warennummer.
		/// </summary>
		public string Warennummer
		{
			get { return this.GetNullableString(WarennummerFieldID); }
			set { this[WarennummerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Warennummer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string WarennummerValue
		{
			get { return this.GetString(WarennummerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Ursprungsregion.
		/// </summary>
		public string Ursprungsregion
		{
			get { return this.GetNullableString(UrsprungsregionFieldID); }
			set { this[UrsprungsregionFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Ursprungsregion.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string UrsprungsregionValue
		{
			get { return this.GetString(UrsprungsregionFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Bestimmungsregion.
		/// </summary>
		public string Bestimmungsregion
		{
			get { return this.GetNullableString(BestimmungsregionFieldID); }
			set { this[BestimmungsregionFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Bestimmungsregion.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string BestimmungsregionValue
		{
			get { return this.GetString(BestimmungsregionFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Rabattgruppe.
		/// </summary>
		public string Rabattgruppe
		{
			get { return this.GetNullableString(RabattgruppeFieldID); }
			set { this[RabattgruppeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Rabattgruppe.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string RabattgruppeValue
		{
			get { return this.GetString(RabattgruppeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Laenge.
		/// </summary>
		public decimal? Laenge
		{
			get { return this.GetNullableDecimal(LaengeFieldID); }
			set { this[LaengeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Laenge.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal LaengeValue
		{
			get { return this.GetDecimal(LaengeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Breite.
		/// </summary>
		public decimal? Breite
		{
			get { return this.GetNullableDecimal(BreiteFieldID); }
			set { this[BreiteFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Breite.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal BreiteValue
		{
			get { return this.GetDecimal(BreiteFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Hoehe.
		/// </summary>
		public decimal? Hoehe
		{
			get { return this.GetNullableDecimal(HoeheFieldID); }
			set { this[HoeheFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Hoehe.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal HoeheValue
		{
			get { return this.GetDecimal(HoeheFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IntrastatMengeneinheit.
		/// </summary>
		public string IntrastatMengeneinheit
		{
			get { return this.GetNullableString(IntrastatMengeneinheitFieldID); }
			set { this[IntrastatMengeneinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of IntrastatMengeneinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string IntrastatMengeneinheitValue
		{
			get { return this.GetString(IntrastatMengeneinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of UmrechnungsfaktorIntraME.
		/// </summary>
		public decimal? UmrechnungsfaktorIntraME
		{
			get { return this.GetNullableDecimal(UmrechnungsfaktorIntraMEFieldID); }
			set { this[UmrechnungsfaktorIntraMEFieldID] = value; }
		}
		/// <summary>
		/// Get only value of UmrechnungsfaktorIntraME.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsfaktorIntraMEValue
		{
			get { return this.GetDecimal(UmrechnungsfaktorIntraMEFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DezimalstellenIntraME.
		/// </summary>
		public Int16? DezimalstellenIntraME
		{
			get { return this.GetNullableInt16(DezimalstellenIntraMEFieldID); }
			set { this[DezimalstellenIntraMEFieldID] = value; }
		}
		/// <summary>
		/// Get only value of DezimalstellenIntraME.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 DezimalstellenIntraMEValue
		{
			get { return this.GetInt16(DezimalstellenIntraMEFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Hauptartikelgruppe.
		/// </summary>
		public string Hauptartikelgruppe
		{
			get { return this.GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Hauptartikelgruppe.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return this.GetString(HauptartikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Vaterartikelgruppe.
		/// </summary>
		public string Vaterartikelgruppe
		{
			get { return this.GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Vaterartikelgruppe.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return this.GetString(VaterartikelgruppeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Grundpreiseinheit.
		/// </summary>
		public string Grundpreiseinheit
		{
			get { return this.GetNullableString(GrundpreiseinheitFieldID); }
			set { this[GrundpreiseinheitFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Grundpreiseinheit.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string GrundpreiseinheitValue
		{
			get { return this.GetString(GrundpreiseinheitFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of UmrechnungsfaktorGP.
		/// </summary>
		public decimal? UmrechnungsfaktorGP
		{
			get { return this.GetNullableDecimal(UmrechnungsfaktorGPFieldID); }
			set { this[UmrechnungsfaktorGPFieldID] = value; }
		}
		/// <summary>
		/// Get only value of UmrechnungsfaktorGP.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal UmrechnungsfaktorGPValue
		{
			get { return this.GetDecimal(UmrechnungsfaktorGPFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of GrundpreisBasis.
		/// </summary>
		public decimal? GrundpreisBasis
		{
			get { return this.GetNullableDecimal(GrundpreisBasisFieldID); }
			set { this[GrundpreisBasisFieldID] = value; }
		}
		/// <summary>
		/// Get only value of GrundpreisBasis.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal GrundpreisBasisValue
		{
			get { return this.GetDecimal(GrundpreisBasisFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of PlatzID.
		/// </summary>
		public Int32? PlatzID
		{
			// PlatzID is the only Int32 field; its ...Value variant uses the Int32 getter.
			get { return this.GetNullableInt32(PlatzIDFieldID); }
			set { this[PlatzIDFieldID] = value; }
		}
		/// <summary>
		/// Get only value of PlatzID.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int32 PlatzIDValue
		{
			get { return this.GetInt32(PlatzIDFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Entnahmeverfahren.
		/// </summary>
		public string Entnahmeverfahren
		{
			get { return this.GetNullableString(EntnahmeverfahrenFieldID); }
			set { this[EntnahmeverfahrenFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Entnahmeverfahren.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string EntnahmeverfahrenValue
		{
			get { return this.GetString(EntnahmeverfahrenFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Variante.
		/// </summary>
		public string Variante
		{
			get { return this.GetNullableString(VarianteFieldID); }
			set { this[VarianteFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Variante.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string VarianteValue
		{
			get { return this.GetString(VarianteFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Inventurmethode.
		/// </summary>
		public Int16? Inventurmethode
		{
			get { return this.GetNullableInt16(InventurmethodeFieldID); }
			set { this[InventurmethodeFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Inventurmethode.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 InventurmethodeValue
		{
			get { return this.GetInt16(InventurmethodeFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Aktiv.
		/// </summary>
		public bool Aktiv
		{
			get { return Convert.ToBoolean(this.GetInt16(AktivFieldID)); }
			set { this[AktivFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Artikelart.
		/// </summary>
		public Int16? Artikelart
		{
			get { return this.GetNullableInt16(ArtikelartFieldID); }
			set { this[ArtikelartFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Artikelart.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 ArtikelartValue
		{
			get { return this.GetInt16(ArtikelartFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of RessourcenRef.
		/// </summary>
		public string RessourcenRef
		{
			get { return this.GetNullableString(RessourcenRefFieldID); }
			set { this[RessourcenRefFieldID] = value; }
		}
		/// <summary>
		/// Get only value of RessourcenRef.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue
		{
			get { return this.GetString(RessourcenRefFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Zeichnungsnummer.
		/// </summary>
		public string Zeichnungsnummer
		{
			get { return this.GetNullableString(ZeichnungsnummerFieldID); }
			set { this[ZeichnungsnummerFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Zeichnungsnummer.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string ZeichnungsnummerValue
		{
			get { return this.GetString(ZeichnungsnummerFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of GemeinkostenID.
		/// </summary>
		public string GemeinkostenID
		{
			get { return this.GetNullableString(GemeinkostenIDFieldID); }
			set { this[GemeinkostenIDFieldID] = value; }
		}
		/// <summary>
		/// Get only value of GemeinkostenID.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string GemeinkostenIDValue
		{
			get { return this.GetString(GemeinkostenIDFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of MinimaleLosgroesse.
		/// </summary>
		public decimal? MinimaleLosgroesse
		{
			get { return this.GetNullableDecimal(MinimaleLosgroesseFieldID); }
			set { this[MinimaleLosgroesseFieldID] = value; }
		}
		/// <summary>
		/// Get only value of MinimaleLosgroesse.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal MinimaleLosgroesseValue
		{
			get { return this.GetDecimal(MinimaleLosgroesseFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of MaximaleLosgroesse.
		/// </summary>
		public decimal? MaximaleLosgroesse
		{
			get { return this.GetNullableDecimal(MaximaleLosgroesseFieldID); }
			set { this[MaximaleLosgroesseFieldID] = value; }
		}
		/// <summary>
		/// Get only value of MaximaleLosgroesse.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal MaximaleLosgroesseValue
		{
			get { return this.GetDecimal(MaximaleLosgroesseFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstFertigungsartikel.
		/// </summary>
		public bool IstFertigungsartikel
		{
			get { return Convert.ToBoolean(this.GetInt16(IstFertigungsartikelFieldID)); }
			set { this[IstFertigungsartikelFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstUnterbaugruppe.
		/// </summary>
		public bool IstUnterbaugruppe
		{
			get { return Convert.ToBoolean(this.GetInt16(IstUnterbaugruppeFieldID)); }
			set { this[IstUnterbaugruppeFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstErsatzteil.
		/// </summary>
		public bool IstErsatzteil
		{
			get { return Convert.ToBoolean(this.GetInt16(IstErsatzteilFieldID)); }
			set { this[IstErsatzteilFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of IstVerschleissteil.
		/// </summary>
		public bool IstVerschleissteil
		{
			get { return Convert.ToBoolean(this.GetInt16(IstVerschleissteilFieldID)); }
			set { this[IstVerschleissteilFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Schwundart.
		/// </summary>
		public string Schwundart
		{
			// Unlike most text fields, it has only a non-nullable accessor and no ...Value
			// variant.
			get { return this.GetString(SchwundartFieldID); }
			set { this[SchwundartFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of Schwund.
		/// </summary>
		public decimal Schwund
		{
			// Non-nullable decimal with no nullable accessor and no ...Value variant.
			get { return this.GetDecimal(SchwundFieldID); }
			set { this[SchwundFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of PKonfigIstKonfigArtikel.
		/// </summary>
		public bool PKonfigIstKonfigArtikel
		{
			get { return Convert.ToBoolean(this.GetInt16(PKonfigIstKonfigArtikelFieldID)); }
			set { this[PKonfigIstKonfigArtikelFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of PKonfigAnwendung.
		/// </summary>
		public string PKonfigAnwendung
		{
			get { return this.GetNullableString(PKonfigAnwendungFieldID); }
			set { this[PKonfigAnwendungFieldID] = value; }
		}
		/// <summary>
		/// Get only value of PKonfigAnwendung.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string PKonfigAnwendungValue
		{
			get { return this.GetString(PKonfigAnwendungFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstFremdleistung.
		/// </summary>
		public bool IstFremdleistung
		{
			get { return Convert.ToBoolean(this.GetInt16(IstFremdleistungFieldID)); }
			set { this[IstFremdleistungFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of KalkulationsLosgroesse.
		/// </summary>
		public decimal KalkulationsLosgroesse
		{
			// Non-nullable decimal with no nullable accessor and no ...Value variant.
			get { return this.GetDecimal(KalkulationsLosgroesseFieldID); }
			set { this[KalkulationsLosgroesseFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of Ursprungsland.
		/// </summary>
		public string Ursprungsland
		{
			get { return this.GetNullableString(UrsprungslandFieldID); }
			set { this[UrsprungslandFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Ursprungsland.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string UrsprungslandValue
		{
			get { return this.GetString(UrsprungslandFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of StatWertEingang.
		/// </summary>
		public decimal? StatWertEingang
		{
			get { return this.GetNullableDecimal(StatWertEingangFieldID); }
			set { this[StatWertEingangFieldID] = value; }
		}
		/// <summary>
		/// Get only value of StatWertEingang.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal StatWertEingangValue
		{
			get { return this.GetDecimal(StatWertEingangFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of StatWertVersendung.
		/// </summary>
		public decimal? StatWertVersendung
		{
			get { return this.GetNullableDecimal(StatWertVersendungFieldID); }
			set { this[StatWertVersendungFieldID] = value; }
		}
		/// <summary>
		/// Get only value of StatWertVersendung.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal StatWertVersendungValue
		{
			get { return this.GetDecimal(StatWertVersendungFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Eigenmasse.
		/// </summary>
		public decimal? Eigenmasse
		{
			get { return this.GetNullableDecimal(EigenmasseFieldID); }
			set { this[EigenmasseFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Eigenmasse.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public decimal EigenmasseValue
		{
			get { return this.GetDecimal(EigenmasseFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of StatVerfahren.
		/// </summary>
		public Int16? StatVerfahren
		{
			get { return this.GetNullableInt16(StatVerfahrenFieldID); }
			set { this[StatVerfahrenFieldID] = value; }
		}
		/// <summary>
		/// Get only value of StatVerfahren.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 StatVerfahrenValue
		{
			get { return this.GetInt16(StatVerfahrenFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of DezimalstellenPreis.
		/// </summary>
		public Int16 DezimalstellenPreis
		{
			// Non-nullable Int16 with no ...Value variant.
			get { return this.GetInt16(DezimalstellenPreisFieldID); }
			set { this[DezimalstellenPreisFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of Verbrauchsteuer.
		/// </summary>
		public bool Verbrauchsteuer
		{
			get { return Convert.ToBoolean(this.GetInt16(VerbrauchsteuerFieldID)); }
			set { this[VerbrauchsteuerFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Besteuerungsart.
		/// </summary>
		public Int16 Besteuerungsart
		{
			// Non-nullable Int16 with no ...Value variant.
			get { return this.GetInt16(BesteuerungsartFieldID); }
			set { this[BesteuerungsartFieldID] = value; }
		}
		/// <summary>
		/// Gets/Sets value of LangtextHTML.
		/// </summary>
		public string LangtextHTML
		{
			get { return this.GetNullableString(LangtextHTMLFieldID); }
			set { this[LangtextHTMLFieldID] = value; }
		}
		/// <summary>
		/// Get only value of LangtextHTML.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextHTMLValue
		{
			get { return this.GetString(LangtextHTMLFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of LangtextRTF.
		/// </summary>
		public string LangtextRTF
		{
			get { return this.GetNullableString(LangtextRTFFieldID); }
			set { this[LangtextRTFFieldID] = value; }
		}
		/// <summary>
		/// Get only value of LangtextRTF.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue
		{
			get { return this.GetString(LangtextRTFFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of Herkunft.
		/// </summary>
		public Int16? Herkunft
		{
			get { return this.GetNullableInt16(HerkunftFieldID); }
			set { this[HerkunftFieldID] = value; }
		}
		/// <summary>
		/// Get only value of Herkunft.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public Int16 HerkunftValue
		{
			get { return this.GetInt16(HerkunftFieldID); }
		}
		/// <summary>
		/// Gets/Sets value of IstSkontierfaehig.
		/// </summary>
		public bool IstSkontierfaehig
		{
			get { return Convert.ToBoolean(this.GetInt16(IstSkontierfaehigFieldID)); }
			set { this[IstSkontierfaehigFieldID] = (value) ? (Int16)(-1) : (Int16)0; }
		}
		/// <summary>
		/// Gets/Sets value of Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// Row version bytes, hidden from binding and designers. Code that edits items should
			// keep the loaded value with the record instead of setting it by hand.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region Type mapping information
		/// <summary>
		/// Gets a <see cref="T:System.Type"/> which indicates the type of the derived class.
		/// </summary>
		public override Type EntityType
		{
			// Reports the exact runtime type this item maps to.
			get { return typeof(ArtikelItem); }
		}
		#endregion

		/// <summary>
		/// Gets reference to child container object for items of type ArtikelBezeichnungItem.
		/// </summary>
		[TypeContainedAttribute(typeof(ArtikelBezeichnungItem))]
		public ArtikelBezeichnungSet RelatedArtikelBezeichnung
		{
			get
			{
				// Loads the translated descriptions on first access and caches them in the
				// container under "RelatedArtikelBezeichnung". Later calls return the cached set
				// without going back to storage, so rows added in the database afterwards are not
				// seen on this instance. The key string must be the same in GetChild and AddChild,
				// or every access would load and add a new set.
				ArtikelBezeichnungSet result =
					(ArtikelBezeichnungSet)this.Container.GetChild("RelatedArtikelBezeichnung");
				if (result == null)
				{
					result = this.GetRelatedArtikelBezeichnung();
					// Sets the parent before the set is registered, so children added through it
					// can be linked back to this item.
					result.Parent = this;
					this.Container.AddChild("RelatedArtikelBezeichnung", result);
				}
				return result;
			}
		}

		/// <summary>
		/// Gets reference to child container object for items of type ArtikelStuecklisteItem.
		/// </summary>
		[TypeContainedAttribute(typeof(ArtikelStuecklisteItem))]
		public ArtikelStuecklisteSet RelatedArtikelStueckliste
		{
			get
			{
				// Same caching rule as RelatedArtikelBezeichnung, under the key
				// "RelatedArtikelStueckliste". The first access loads the set; later accesses
				// reuse it.
				ArtikelStuecklisteSet result =
					(ArtikelStuecklisteSet)this.Container.GetChild("RelatedArtikelStueckliste");
				if (result == null)
				{
					result = this.GetRelatedArtikelStueckliste();
					result.Parent = this;
					this.Container.AddChild("RelatedArtikelStueckliste", result);
				}
				return result;
			}
		}
		#region Static methods
		/// <summary>
		/// Creates instance of <see cref="T:ArtikelItem"/>.
		/// </summary>
		public static ArtikelItem Create(
			IEntityAdapter adapter, 
			string artikelnummer, 
			Int16 mandant)
		{
			// Only builds the object in memory with its key set; nothing is written to storage
			// here.
			ArtikelItem result =
				new ArtikelItem(artikelnummer, mandant);

			//Set adapter for document to refer back to the db.
			result.Adapter = adapter;
			// The adapter assigned above is the one later used by the related-set getters on this
			// item.
			return result;
		}

		/// <summary>
		/// Fetches the ArtikelItem item from the underlying storage.
		/// </summary>
		public static ArtikelItem Fetch(
			IEntityAdapter adapter,
			string artikelnummer, 
			Int16 mandant)
		{
			// Reads with uncommittedSnapshot set to false.
			return Fetch(
				adapter,
				artikelnummer, 
				mandant,
				false);
		}

		/// <summary>
		/// Fetches the ArtikelItem item from the underlying storage.
		/// </summary>
		public static ArtikelItem Fetch(
			IEntityAdapter adapter,
			string artikelnummer, 
			Int16 mandant,
			bool uncommittedSnapshot)
		{
			// Looks up exactly one item by the composite key of item number and client. Both key
			// parts are added as clause parameters.
			QueryParameterList parms = 
				new QueryParameterList();
			// Passes the caller's choice on whether the read may use an uncommitted snapshot. The
			// shorter overload always passes false.
			parms.UncommittedSnapshot = uncommittedSnapshot;

			parms.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
			parms.AddClauseParameter(MandantFieldID, mandant);
	
			return Fetch(adapter, parms);
		}

		/// <summary>
		/// Fetches a single ArtikelItem item from the underlying storage.
		/// </summary>
		public static ArtikelItem Fetch(
			IEntityAdapter adapter, 
			QueryParameterList parameters)
		{
			// The adapter turns the parameter list into the query and maps the result to an
			// ArtikelItem.
			return adapter.Fetch<ArtikelItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of the ArtikelItem from the database.		
		/// </summary>
		public static bool Delete(
			IEntityAdapter adapter,
			string artikelnummer,
			Int16 mandant)
		{
			// Builds an entity that carries only the key (number and client); that key is all the
			// delete passes to the adapter. No fields are loaded first.
			ArtikelItem entity = 
				new ArtikelItem(artikelnummer,mandant);

			// Returns the adapter's success flag instead of passing an exception on, so a failed
			// delete only shows up as false.
			return adapter.TryDelete(entity).IsSucceeded;
		}


		#endregion

		#region Methods
		/// <summary>
		/// Gets a container for child objects of type ArtikelBezeichnungItem.
		/// </summary>
		public ArtikelBezeichnungSet GetRelatedArtikelBezeichnung()
		{
			// An item still in the New state has no stored rows yet, so it gets an empty set and
			// storage is not queried. Otherwise the set is fetched by this item's number and
			// client, with uncommittedSnapshot false.
			return  (this.State == EntityDataState.New) ? new ArtikelBezeichnungSet() : ArtikelBezeichnungSet.Fetch(
				this.Adapter,
				this.Artikelnummer, 
				this.Mandant,
				false);
		}

		/// <summary>
		/// Gets a container for child objects of type ArtikelStuecklisteItem.
		/// </summary>
		public ArtikelStuecklisteSet GetRelatedArtikelStueckliste()
		{
			// As with the descriptions, a New item gets an empty set and is not queried. A stored
			// item loads its bill-of-material lines by number and client.
			return  (this.State == EntityDataState.New) ? new ArtikelStuecklisteSet() : ArtikelStuecklisteSet.Fetch(
				this.Adapter,
				this.Artikelnummer, 
				this.Mandant,
				false);
		}
		/// <summary>
		/// Updates the relations on the given child entity.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies this item's key into a child before it is stored, so the child row always
			// points at its parent. Each branch returns after the first matching type. A child of
			// any other type is left unchanged.
			if ((childEntity) is ArtikelBezeichnungItem) 
			{ 
				((ArtikelBezeichnungItem)(childEntity)).Artikelnummer = this.Artikelnummer;
				((ArtikelBezeichnungItem)(childEntity)).Mandant = this.Mandant;
				return;
			}

			// A bill-of-material line has no Artikelnummer field. It takes this item's number in
			// its Stueckliste field, which names the parent bill of material.
			if ((childEntity) is ArtikelStuecklisteItem) 
			{ 
				((ArtikelStuecklisteItem)(childEntity)).Stueckliste = this.Artikelnummer;
				((ArtikelStuecklisteItem)(childEntity)).Mandant = this.Mandant;
				return;
			}
		}
		#endregion
	}
	#endregion
}
