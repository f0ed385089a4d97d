using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// The generated data entity class for PJBelegePositionenItem.
	/// </summary>
	[Serializable]
	public class PJBelegePositionenItem : EntityItem
	{
		/// <summary>
		///<para>
		///Field ID "BelPosID".
		///</para>
		///<para>
		///Field caption: "ID".
		///</para>
		///<para>
		///Field description: "Pflichtfeldder ID-Spalte .ID,.Typ=Integer,.Länge=10,IsPK=true,Beschreibung=,.Tabelle=PJBelege_Positionen,.DefaultValue=0".
		///</para>
		///</summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		///<para>
		///Field ID "Erfassungstyp".
		///</para>
		///<para>
		///Field caption: "Erfassungstyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ErfassungstypFieldID = "Erfassungstyp";

		/// <summary>
		///<para>
		///Field ID "Mandant".
		///</para>
		///<para>
		///Field caption: "Mandant".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		///<para>
		///Field ID "BelID".
		///</para>
		///<para>
		///Field caption: "Beleg-ID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		///<para>
		///Field ID "VorPosID".
		///</para>
		///<para>
		///Field caption: "VorgängerpositionsID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		///<para>
		///Field ID "Index".
		///</para>
		///<para>
		///Field caption: "Index".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string IndexFieldID = "Index";

		/// <summary>
		///<para>
		///Field ID "Position".
		///</para>
		///<para>
		///Field caption: "Position".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string PositionFieldID = "Position";

		/// <summary>
		///<para>
		///Field ID "PosType".
		///</para>
		///<para>
		///Field caption: "PosTyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string PosTypeFieldID = "PosType";

		/// <summary>
		///<para>
		///Field ID "Status".
		///</para>
		///<para>
		///Field caption: "Status".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		///<para>
		///Field ID "Artikelnummer".
		///</para>
		///<para>
		///Field caption: "Artikelnummer".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ArtikelnummerFieldID = "Artikelnummer";

		/// <summary>
		///<para>
		///Field ID "AuspraegungID".
		///</para>
		///<para>
		///Field caption: "Artikelausprägung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string AuspraegungIDFieldID = "AuspraegungID";

		/// <summary>
		///<para>
		///Field ID "Artikelgruppe".
		///</para>
		///<para>
		///Field caption: "Artikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ArtikelgruppeFieldID = "Artikelgruppe";

		/// <summary>
		///<para>
		///Field ID "Hauptartikelgruppe".
		///</para>
		///<para>
		///Field caption: "Hauptartikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string HauptartikelgruppeFieldID = "Hauptartikelgruppe";

		/// <summary>
		///<para>
		///Field ID "Vaterartikelgruppe".
		///</para>
		///<para>
		///Field caption: "Vaterartikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string VaterartikelgruppeFieldID = "Vaterartikelgruppe";

		/// <summary>
		///<para>
		///Field ID "StuecklistenTyp".
		///</para>
		///<para>
		///Field caption: "Stücklistentyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string StuecklistenTypFieldID = "StuecklistenTyp";

		/// <summary>
		///<para>
		///Field ID "StuecklistenAndruck".
		///</para>
		///<para>
		///Field caption: "Stücklistenandruck".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string StuecklistenAndruckFieldID = "StuecklistenAndruck";

		/// <summary>
		///<para>
		///Field ID "Nachweispflicht".
		///</para>
		///<para>
		///Field caption: "Nachweispflicht".
		///</para>
		///<para>
		///Field description: "TRUE wenn für Position eine Lieferadresse verlangt wird (nur Ausgaben).".
		///</para>
		///</summary>
		public const string NachweispflichtFieldID = "Nachweispflicht";

		/// <summary>
		///<para>
		///Field ID "Bezeichnung1".
		///</para>
		///<para>
		///Field caption: "Bezeichnung 1".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string Bezeichnung1FieldID = "Bezeichnung1";

		/// <summary>
		///<para>
		///Field ID "Bezeichnung2".
		///</para>
		///<para>
		///Field caption: "Bezeichnung 2".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string Bezeichnung2FieldID = "Bezeichnung2";

		/// <summary>
		///<para>
		///Field ID "Lieferwoche".
		///</para>
		///<para>
		///Field caption: "Lieferwoche".
		///</para>
		///<para>
		///Field description: "Positionstermin, Lieferwoche".
		///</para>
		///</summary>
		public const string LieferwocheFieldID = "Lieferwoche";

		/// <summary>
		///<para>
		///Field ID "Liefertermin".
		///</para>
		///<para>
		///Field caption: "Liefertermin".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		///<para>
		///Field ID "Steuercode".
		///</para>
		///<para>
		///Field caption: "Steuercode".
		///</para>
		///<para>
		///Field description: "Preise s. Kommentar zu Steuern.Nur Ausgaben.".
		///</para>
		///</summary>
		public const string SteuercodeFieldID = "Steuercode";

		/// <summary>
		///<para>
		///Field ID "Steuerperiode".
		///</para>
		///<para>
		///Field caption: "Steuerperiode".
		///</para>
		///<para>
		///Field description: "Preise s. Kommentar zu Steuern.Nur Ausgaben.".
		///</para>
		///</summary>
		public const string SteuerperiodeFieldID = "Steuerperiode";

		/// <summary>
		///<para>
		///Field ID "Steuerklasse".
		///</para>
		///<para>
		///Field caption: "Steuergruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SteuerklasseFieldID = "Steuerklasse";

		/// <summary>
		///<para>
		///Field ID "Erloescode".
		///</para>
		///<para>
		///Field caption: "Erlöskennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ErloescodeFieldID = "Erloescode";

		/// <summary>
		///<para>
		///Field ID "Wareneinsatzcode".
		///</para>
		///<para>
		///Field caption: "Warenumsatzkennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string WareneinsatzcodeFieldID = "Wareneinsatzcode";

		/// <summary>
		///<para>
		///Field ID "Warenbestandcode".
		///</para>
		///<para>
		///Field caption: "Warenbestandkennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string WarenbestandcodeFieldID = "Warenbestandcode";

		/// <summary>
		///<para>
		///Field ID "Sachkonto".
		///</para>
		///<para>
		///Field caption: "Sachkonto".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SachkontoFieldID = "Sachkonto";

		/// <summary>
		///<para>
		///Field ID "SachkontoWZ".
		///</para>
		///<para>
		///Field caption: "Sachkonto Warenumsatz".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SachkontoWZFieldID = "SachkontoWZ";

		/// <summary>
		///<para>
		///Field ID "SachkontoWB".
		///</para>
		///<para>
		///Field caption: "Sachkonto Warenbestand".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SachkontoWBFieldID = "SachkontoWB";

		/// <summary>
		///<para>
		///Field ID "Kostenstelle".
		///</para>
		///<para>
		///Field caption: "Kostenstelle".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string KostenstelleFieldID = "Kostenstelle";

		/// <summary>
		///<para>
		///Field ID "Kostentraeger".
		///</para>
		///<para>
		///Field caption: "Kostenträger".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		///<para>
		///Field ID "Einzelpreis".
		///</para>
		///<para>
		///Field caption: "Einzelpreis".
		///</para>
		///<para>
		///Field description: "Gilt für die Maßeinheit .MengeVK".
		///</para>
		///</summary>
		public const string EinzelpreisFieldID = "Einzelpreis";

		/// <summary>
		///<para>
		///Field ID "EinzelpreisNks".
		///</para>
		///<para>
		///Field caption: "EinzelpreisNks".
		///</para>
		///<para>
		///Field description: "Einzelpreis-Nachkommastellen.".
		///</para>
		///</summary>
		public const string EinzelpreisNksFieldID = "EinzelpreisNks";

		/// <summary>
		///<para>
		///Field ID "EinzelpreisManuell".
		///</para>
		///<para>
		///Field caption: "EinzelpreisManuell".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string EinzelpreisManuellFieldID = "EinzelpreisManuell";

		/// <summary>
		///<para>
		///Field ID "RabattfaehigPos".
		///</para>
		///<para>
		///Field caption: "RabattfaehigPos".
		///</para>
		///<para>
		///Field description: "True wenn noch keine Rabattierung stattgefunden hat.".
		///</para>
		///</summary>
		public const string RabattfaehigPosFieldID = "RabattfaehigPos";

		/// <summary>
		///<para>
		///Field ID "RabattfaehigArtikel".
		///</para>
		///<para>
		///Field caption: "RabattfaehigArtikel".
		///</para>
		///<para>
		///Field description: "True wenn der Artikel einen Rabatt zulässt.".
		///</para>
		///</summary>
		public const string RabattfaehigArtikelFieldID = "RabattfaehigArtikel";

		/// <summary>
		///<para>
		///Field ID "Rabatt".
		///</para>
		///<para>
		///Field caption: "Rabatt %".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string RabattFieldID = "Rabatt";

		/// <summary>
		///<para>
		///Field ID "Rabattbetrag".
		///</para>
		///<para>
		///Field caption: "Rabattbetrag".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string RabattbetragFieldID = "Rabattbetrag";

		/// <summary>
		///<para>
		///Field ID "Gesamtpreis".
		///</para>
		///<para>
		///Field caption: "Gesamtpreis".
		///</para>
		///<para>
		///Field description: "Gesamtpreis der Position (Betragfeld Nettowert).Nur Ausgaben.".
		///</para>
		///</summary>
		public const string GesamtpreisFieldID = "Gesamtpreis";

		/// <summary>
		///<para>
		///Field ID "GesamtpreisIntern".
		///</para>
		///<para>
		///Field caption: "GesamtpreisIntern".
		///</para>
		///<para>
		///Field description: "Nur EK: Nettobetrag der Position.Nur Ausgaben.".
		///</para>
		///</summary>
		public const string GesamtpreisInternFieldID = "GesamtpreisIntern";

		/// <summary>
		///<para>
		///Field ID "GesamtpreisInternBrutto".
		///</para>
		///<para>
		///Field caption: "GesamtpreisInternBrutto".
		///</para>
		///<para>
		///Field description: "Brutto-Basis-Gesamtpreis (EK-Seite).".
		///</para>
		///</summary>
		public const string GesamtpreisInternBruttoFieldID = "GesamtpreisInternBrutto";

		/// <summary>
		///<para>
		///Field ID "GesamtpreisInternEW".
		///</para>
		///<para>
		///Field caption: "GesamtpreisInternEW".
		///</para>
		///<para>
		///Field description: "Einkaufspreis-Brutto-Basis des materialwirksamen Artikelteils.".
		///</para>
		///</summary>
		public const string GesamtpreisInternEWFieldID = "GesamtpreisInternEW";

		/// <summary>
		///<para>
		///Field ID "IstGewaehrleistung".
		///</para>
		///<para>
		///Field caption: "IstGewaehrleistung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string IstGewaehrleistungFieldID = "IstGewaehrleistung";

		/// <summary>
		///<para>
		///Field ID "MittlererEK".
		///</para>
		///<para>
		///Field caption: "Mittlerer EK".
		///</para>
		///<para>
		///Field description: "mittlerer Einkaufspreis zum Zeitpunkt der Erfassung.Nur Ausgaben.".
		///</para>
		///</summary>
		public const string MittlererEKFieldID = "MittlererEK";

		/// <summary>
		///<para>
		///Field ID "Roherloesberechnung".
		///</para>
		///<para>
		///Field caption: "Roherloesberechnung".
		///</para>
		///<para>
		///Field description: "Typ der bei Rabattierung verwendeten neuen EK-Basis:1=% bezogen auf den Einkaufspreis;2=FESTpreis.".
		///</para>
		///</summary>
		public const string RoherloesberechnungFieldID = "Roherloesberechnung";

		/// <summary>
		///<para>
		///Field ID "Festpreis".
		///</para>
		///<para>
		///Field caption: "Festpreissatz ID".
		///</para>
		///<para>
		///Field description: "Verlinkung zum [link type='table' table='PJArtikelPreissaetze' column='PreissatzNr']Festpreis[/link], dass der erste Schritt in der Preissatzfolge sein muss.".
		///</para>
		///</summary>
		public const string FestpreisFieldID = "Festpreis";

		/// <summary>
		///<para>
		///Field ID "Roherloes".
		///</para>
		///<para>
		///Field caption: "Roherloes".
		///</para>
		///<para>
		///Field description: "Nur EK: Rohertrag (Differenz EK-Net und GSP-Net.".
		///</para>
		///</summary>
		public const string RoherloesFieldID = "Roherloes";

		/// <summary>
		///<para>
		///Field ID "Menge".
		///</para>
		///<para>
		///Field caption: "Menge".
		///</para>
		///<para>
		///Field description: "Menge.Nur Ausgaben.".
		///</para>
		///</summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		///<para>
		///Field ID "Mengeneinheit".
		///</para>
		///<para>
		///Field caption: "Mengeneinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeneinheitFieldID = "Mengeneinheit";

		/// <summary>
		///<para>
		///Field ID "MengeArt".
		///</para>
		///<para>
		///Field caption: "MengeArt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeArtFieldID = "MengeArt";

		/// <summary>
		///<para>
		///Field ID "MengeBasis".
		///</para>
		///<para>
		///Field caption: "Menge in Basiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		///<para>
		///Field ID "MengeBasiseinheit".
		///</para>
		///<para>
		///Field caption: "Basiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeBasiseinheitFieldID = "MengeBasiseinheit";

		/// <summary>
		///<para>
		///Field ID "MengeBasisNKS".
		///</para>
		///<para>
		///Field caption: "MengeBasisNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeBasisNKSFieldID = "MengeBasisNKS";

		/// <summary>
		///<para>
		///Field ID "MengeVKEinheit".
		///</para>
		///<para>
		///Field caption: "Mengeneinheit VK".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVKEinheitFieldID = "MengeVKEinheit";

		/// <summary>
		///<para>
		///Field ID "MengeVKUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeVKUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVKUmrechnungFieldID = "MengeVKUmrechnung";

		/// <summary>
		///<para>
		///Field ID "MengeVKBerechnung".
		///</para>
		///<para>
		///Field caption: "MengeVKBerechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVKBerechnungFieldID = "MengeVKBerechnung";

		/// <summary>
		///<para>
		///Field ID "MengeVKDimensionen".
		///</para>
		///<para>
		///Field caption: "MengeVKDimensionen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVKDimensionenFieldID = "MengeVKDimensionen";

		/// <summary>
		///<para>
		///Field ID "MengeVKNKS".
		///</para>
		///<para>
		///Field caption: "MengeVKNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVKNKSFieldID = "MengeVKNKS";

		/// <summary>
		///<para>
		///Field ID "MengeVPEinheit".
		///</para>
		///<para>
		///Field caption: "MengeVPEinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVPEinheitFieldID = "MengeVPEinheit";

		/// <summary>
		///<para>
		///Field ID "MengeVPUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeVPUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVPUmrechnungFieldID = "MengeVPUmrechnung";

		/// <summary>
		///<para>
		///Field ID "MengeVPNKS".
		///</para>
		///<para>
		///Field caption: "MengeVPNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeVPNKSFieldID = "MengeVPNKS";

		/// <summary>
		///<para>
		///Field ID "Dimensionstext".
		///</para>
		///<para>
		///Field caption: "Dimensionstext".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string DimensionstextFieldID = "Dimensionstext";

		/// <summary>
		///<para>
		///Field ID "DimensionstextHTML".
		///</para>
		///<para>
		///Field caption: "DimensionstextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string DimensionstextHTMLFieldID = "DimensionstextHTML";

		/// <summary>
		///<para>
		///Field ID "DimensionstextRTF".
		///</para>
		///<para>
		///Field caption: "DimensionstextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";

		/// <summary>
		///<para>
		///Field ID "Langtext".
		///</para>
		///<para>
		///Field caption: "Langtext".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string LangtextFieldID = "Langtext";

		/// <summary>
		///<para>
		///Field ID "LangtextHTML".
		///</para>
		///<para>
		///Field caption: "LangtextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string LangtextHTMLFieldID = "LangtextHTML";

		/// <summary>
		///<para>
		///Field ID "LangtextRTF".
		///</para>
		///<para>
		///Field caption: "LangtextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string LangtextRTFFieldID = "LangtextRTF";

		/// <summary>
		///<para>
		///Field ID "Preiseinheit".
		///</para>
		///<para>
		///Field caption: "Preiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string PreiseinheitFieldID = "Preiseinheit";

		/// <summary>
		///<para>
		///Field ID "IstErledigt".
		///</para>
		///<para>
		///Field caption: "Erledigt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string IstErledigtFieldID = "IstErledigt";

		/// <summary>
		///<para>
		///Field ID "Seitenumbruch".
		///</para>
		///<para>
		///Field caption: "Seitenumbruch".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SeitenumbruchFieldID = "Seitenumbruch";

		/// <summary>
		///<para>
		///Field ID "Provisionsfaehig".
		///</para>
		///<para>
		///Field caption: "Provisionsfähig".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";

		/// <summary>
		///<para>
		///Field ID "Provisionssatz".
		///</para>
		///<para>
		///Field caption: "Provisionssatz".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ProvisionssatzFieldID = "Provisionssatz";

		/// <summary>
		///<para>
		///Field ID "Provision".
		///</para>
		///<para>
		///Field caption: "Provision".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ProvisionFieldID = "Provision";

		/// <summary>
		///<para>
		///Field ID "Chargenpflicht".
		///</para>
		///<para>
		///Field caption: "Chargenpflicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ChargenpflichtFieldID = "Chargenpflicht";

		/// <summary>
		///<para>
		///Field ID "Einzelgewicht".
		///</para>
		///<para>
		///Field caption: "Einzelgewicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string EinzelgewichtFieldID = "Einzelgewicht";

		/// <summary>
		///<para>
		///Field ID "Gesamtgewicht".
		///</para>
		///<para>
		///Field caption: "Gesamtgewicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GesamtgewichtFieldID = "Gesamtgewicht";

		/// <summary>
		///<para>
		///Field ID "MengeGPEinheit".
		///</para>
		///<para>
		///Field caption: "MengeGPEinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeGPEinheitFieldID = "MengeGPEinheit";

		/// <summary>
		///<para>
		///Field ID "MengeGPUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeGPUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MengeGPUmrechnungFieldID = "MengeGPUmrechnung";

		/// <summary>
		///<para>
		///Field ID "GrundpreisBasis".
		///</para>
		///<para>
		///Field caption: "GrundpreisBasis ".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GrundpreisBasisFieldID = "GrundpreisBasis";

		/// <summary>
		///<para>
		///Field ID "IstReserviert".
		///</para>
		///<para>
		///Field caption: "IstReserviert".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string IstReserviertFieldID = "IstReserviert";

		/// <summary>
		///<para>
		///Field ID "Variantendruck".
		///</para>
		///<para>
		///Field caption: "Variantendruck".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string VariantendruckFieldID = "Variantendruck";

		/// <summary>
		///<para>
		///Field ID "Artikelart".
		///</para>
		///<para>
		///Field caption: "Artikelart".
		///</para>
		///<para>
		///Field description: "Artikelart:17=BestellArtikel;18=BestellArtikelStuecklisteN;19=BestellStuecklisteF;20=BestellStuecklisteFZ;22=BestellArtikelErsatzteil;23=BestellDienstleistung;24=BestellStuecklisteBVariante;26=BestellStuecklisteBVarianteErsatzt;161=BestellUebernahmeKomponente;161=Frei definierbar(vgl. Entwicklerdoku für Pflege der Artikelarten)".
		///</para>
		///</summary>
		public const string ArtikelartFieldID = "Artikelart";

		/// <summary>
		///<para>
		///Field ID "RessourcenRef".
		///</para>
		///<para>
		///Field caption: "RessourcenRef".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string RessourcenRefFieldID = "RessourcenRef";

		/// <summary>
		///<para>
		///Field ID "BildTan".
		///</para>
		///<para>
		///Field caption: "BildTan".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string BildTanFieldID = "BildTan";

		/// <summary>
		///<para>
		///Field ID "FibuTanAZ".
		///</para>
		///<para>
		///Field caption: "FibuTanAZ".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string FibuTanAZFieldID = "FibuTanAZ";

		/// <summary>
		///<para>
		///Field ID "Lagerplatzzuordnung".
		///</para>
		///<para>
		///Field caption: "Lagerplatzzuordnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string LagerplatzzuordnungFieldID = "Lagerplatzzuordnung";

		/// <summary>
		///<para>
		///Field ID "SaveStatus".
		///</para>
		///<para>
		///Field caption: "SaveStatus".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string SaveStatusFieldID = "SaveStatus";

		/// <summary>
		///<para>
		///Field ID "ProjektEKBelPosID".
		///</para>
		///<para>
		///Field caption: "ProjektEK-Beleg-ID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ProjektEKBelPosIDFieldID = "ProjektEKBelPosID";

		/// <summary>
		///<para>
		///Field ID "GGBerechnet".
		///</para>
		///<para>
		///Field caption: "GGBerechnet".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GGBerechnetFieldID = "GGBerechnet";

		/// <summary>
		///<para>
		///Field ID "GGErfuelltProjekt".
		///</para>
		///<para>
		///Field caption: "GGErfuelltProjekt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GGErfuelltProjektFieldID = "GGErfuelltProjekt";

		/// <summary>
		///<para>
		///Field ID "GGGeliefert".
		///</para>
		///<para>
		///Field caption: "GGGeliefert".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GGGeliefertFieldID = "GGGeliefert";

		/// <summary>
		///<para>
		///Field ID "GGBestellt".
		///</para>
		///<para>
		///Field caption: "GGBestellt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GGBestelltFieldID = "GGBestellt";

		/// <summary>
		///<para>
		///Field ID "UrsprungsID".
		///</para>
		///<para>
		///Field caption: "UrsprungsID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string UrsprungsIDFieldID = "UrsprungsID";

		/// <summary>
		///<para>
		///Field ID "ZubehoerKennung".
		///</para>
		///<para>
		///Field caption: "ZubehoerKennung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ZubehoerKennungFieldID = "ZubehoerKennung";

		/// <summary>
		///<para>
		///Field ID "ZubehoerText".
		///</para>
		///<para>
		///Field caption: "ZubehoerText".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ZubehoerTextFieldID = "ZubehoerText";

		/// <summary>
		///<para>
		///Field ID "ZubehoerTextHTML".
		///</para>
		///<para>
		///Field caption: "ZubehoerTextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ZubehoerTextHTMLFieldID = "ZubehoerTextHTML";

		/// <summary>
		///<para>
		///Field ID "ZubehoerTextRTF".
		///</para>
		///<para>
		///Field caption: "ZubehoerTextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ZubehoerTextRTFFieldID = "ZubehoerTextRTF";

		/// <summary>
		///<para>
		///Field ID "ZubehoerID".
		///</para>
		///<para>
		///Field caption: "ZubehoerID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string ZubehoerIDFieldID = "ZubehoerID";

		/// <summary>
		///<para>
		///Field ID "Artikelmemo".
		///</para>
		///<para>
		///Field caption: "Artikelmemo".
		///</para>
		///<para>
		///Field description: "Artikelmemo zum Zeitpunkt der Erfassung".
		///</para>
		///</summary>
		public const string ArtikelmemoFieldID = "Artikelmemo";

		/// <summary>
		///<para>
		///Field ID "MittlererEKManuell".
		///</para>
		///<para>
		///Field caption: "MittlererEKManuell".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string MittlererEKManuellFieldID = "MittlererEKManuell";

		/// <summary>
		///<para>
		///Field ID "Einzeleigenmasse".
		///</para>
		///<para>
		///Field caption: "Einzeleigenmasse".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string EinzeleigenmasseFieldID = "Einzeleigenmasse";

		/// <summary>
		///<para>
		///Field ID "Gesamteigenmasse".
		///</para>
		///<para>
		///Field caption: "Gesamteigenmasse".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string GesamteigenmasseFieldID = "Gesamteigenmasse";

		/// <summary>
		///<para>
		///Field ID "SCKennzeichen".
		///</para>
		///<para>
		///Field caption: "SCKennzeichen".
		///</para>
		///<para>
		///Field description: "Größenschlüsselkennzeichen: 0=OhneGS; 1=Fertigmenge; 2=GSStraightSum; 3=GSGradient.".
		///</para>
		///</summary>
		public const string SCKennzeichenFieldID = "SCKennzeichen";

		/// <summary>
		///<para>
		///Field ID "IstSkontierfaehig".
		///</para>
		///<para>
		///Field caption: "Skontofähig".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public const string IstSkontierfaehigFieldID = "IstSkontierfaehig";

		/// <summary>
		///<para>
		///Field ID "BezugPosition".
		///</para>
		///<para>
		///Field caption: "Positionszählung".
		///</para>
		///<para>
		///Field description: "Nummer der laufenden PJBelege_Positionen-Position.".
		///</para>
		///</summary>
		public const string BezugPositionFieldID = "BezugPosition";

		/// <summary>
		///<para>
		///Field ID "Timestamp".
		///</para>
		///<para>
		///Field caption: "Timestamp".
		///</para>
		///<para>
		///Field description: "Format damit der Server Updates treffen kann.".
		///</para>
		///</summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Creates a new, empty instance of the <see cref="PJBelegePositionenItem" /> type.
		/// </summary>
		public PJBelegePositionenItem()
		{
			
		}

		/// <summary>
		/// Creates an instance of the <see cref="PJBelegePositionenItem" /> by the primary key.
		/// </summary>
		/// <param name="belPosID">The default value is 0.</param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		public PJBelegePositionenItem(int belPosID, int erfassungstyp, short mandant)
		{
			// The three key fields are set through their property setters, so they end up in the
			// same field store as every other value.
			BelPosID = belPosID;
			Erfassungstyp = erfassungstyp;
			Mandant = mandant;
		}

		/// <summary>
		/// Clones the data entity instance. This is an explicit `Deep Copy` implementation.
		/// </summary>
		/// <param name="source">The data entity to be cloned.</param>
		public PJBelegePositionenItem(PJBelegePositionenItem source)
		{
			// Copying is done by the base Clone. How deep the copy goes, including whether child
			// sets are copied, is decided there and not in this class.
			base.Clone(source);
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "BelPosID".
		///</para>
		///<para>
		///Field caption: "ID".
		///</para>
		///<para>
		///Field description: "Pflichtfeldder ID-Spalte .ID,.Typ=Integer,.Länge=10,IsPK=true,Beschreibung=,.Tabelle=PJBelege_Positionen,.DefaultValue=0".
		///</para>
		///</summary>
		public int BelPosID
		{
			get { return this.GetInt32(BelPosIDFieldID); }
			set { this[BelPosIDFieldID] = value; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Erfassungstyp".
		///</para>
		///<para>
		///Field caption: "Erfassungstyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int Erfassungstyp
		{
			get { return this.GetInt32(ErfassungstypFieldID); }
			set { this[ErfassungstypFieldID] = value; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Mandant".
		///</para>
		///<para>
		///Field caption: "Mandant".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "BelID".
		///</para>
		///<para>
		///Field caption: "Beleg-ID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? BelID 
		{
			// A null result means the field holds no value. BelIDValue reads the same field but
			// returns 0 for null, so 0 and "not set" cannot be told apart there.
			get { return this.GetNullableInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="BelID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int BelIDValue
		{
			get { return this.GetInt32(BelIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "VorPosID".
		///</para>
		///<para>
		///Field caption: "VorgängerpositionsID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? VorPosID 
		{
			get { return this.GetNullableInt32(VorPosIDFieldID); }
			set { this[VorPosIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="VorPosID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int VorPosIDValue
		{
			get { return this.GetInt32(VorPosIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Index".
		///</para>
		///<para>
		///Field caption: "Index".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? Index 
		{
			get { return this.GetNullableInt32(IndexFieldID); }
			set { this[IndexFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Index"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int IndexValue
		{
			get { return this.GetInt32(IndexFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Position".
		///</para>
		///<para>
		///Field caption: "Position".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Position
		{
			// Null is returned as null here. PositionValue returns an empty string instead.
			get { return this.GetNullableString(PositionFieldID); }
			set { this[PositionFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Position"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string PositionValue
		{
			get { return this.GetString(PositionFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "PosType".
		///</para>
		///<para>
		///Field caption: "PosTyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? PosType 
		{
			get { return this.GetNullableInt16(PosTypeFieldID); }
			set { this[PosTypeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="PosType"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short PosTypeValue
		{
			get { return this.GetInt16(PosTypeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Status".
		///</para>
		///<para>
		///Field caption: "Status".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Status 
		{
			get { return this.GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Status"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short StatusValue
		{
			get { return this.GetInt16(StatusFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Artikelnummer".
		///</para>
		///<para>
		///Field caption: "Artikelnummer".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Artikelnummer
		{
			get { return this.GetNullableString(ArtikelnummerFieldID); }
			set { this[ArtikelnummerFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Artikelnummer"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ArtikelnummerValue
		{
			get { return this.GetString(ArtikelnummerFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "AuspraegungID".
		///</para>
		///<para>
		///Field caption: "Artikelausprägung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? AuspraegungID 
		{
			get { return this.GetNullableInt32(AuspraegungIDFieldID); }
			set { this[AuspraegungIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="AuspraegungID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int AuspraegungIDValue
		{
			get { return this.GetInt32(AuspraegungIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Artikelgruppe".
		///</para>
		///<para>
		///Field caption: "Artikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Artikelgruppe
		{
			get { return this.GetNullableString(ArtikelgruppeFieldID); }
			set { this[ArtikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Artikelgruppe"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ArtikelgruppeValue
		{
			get { return this.GetString(ArtikelgruppeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Hauptartikelgruppe".
		///</para>
		///<para>
		///Field caption: "Hauptartikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Hauptartikelgruppe
		{
			get { return this.GetNullableString(HauptartikelgruppeFieldID); }
			set { this[HauptartikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Hauptartikelgruppe"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string HauptartikelgruppeValue
		{
			get { return this.GetString(HauptartikelgruppeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Vaterartikelgruppe".
		///</para>
		///<para>
		///Field caption: "Vaterartikelgruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Vaterartikelgruppe
		{
			get { return this.GetNullableString(VaterartikelgruppeFieldID); }
			set { this[VaterartikelgruppeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Vaterartikelgruppe"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string VaterartikelgruppeValue
		{
			get { return this.GetString(VaterartikelgruppeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "StuecklistenTyp".
		///</para>
		///<para>
		///Field caption: "Stücklistentyp".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? StuecklistenTyp 
		{
			get { return this.GetNullableInt16(StuecklistenTypFieldID); }
			set { this[StuecklistenTypFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="StuecklistenTyp"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short StuecklistenTypValue
		{
			get { return this.GetInt16(StuecklistenTypFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "StuecklistenAndruck".
		///</para>
		///<para>
		///Field caption: "Stücklistenandruck".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool StuecklistenAndruck
		{
			// This flag is stored as a short. Convert.ToBoolean treats any non-zero value as true,
			// so a stored 1 also reads as true, and a null read as 0 gives false.
			get { return Convert.ToBoolean(this.GetInt16(StuecklistenAndruckFieldID)); }
			// True is written as -1 and false as 0. Other readers of the column may compare
			// against -1, so the written value should not be changed to 1.
			set { if(value) this[StuecklistenAndruckFieldID] = (short) -1; else this[StuecklistenAndruckFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Nachweispflicht".
		///</para>
		///<para>
		///Field caption: "Nachweispflicht".
		///</para>
		///<para>
		///Field description: "TRUE wenn für Position eine Lieferadresse verlangt wird (nur Ausgaben).".
		///</para>
		///</summary>
		public short? Nachweispflicht 
		{
			get { return this.GetNullableInt16(NachweispflichtFieldID); }
			set { this[NachweispflichtFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Nachweispflicht"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short NachweispflichtValue
		{
			get { return this.GetInt16(NachweispflichtFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Bezeichnung1".
		///</para>
		///<para>
		///Field caption: "Bezeichnung 1".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Bezeichnung1
		{
			get { return this.GetNullableString(Bezeichnung1FieldID); }
			set { this[Bezeichnung1FieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Bezeichnung1"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string Bezeichnung1Value
		{
			get { return this.GetString(Bezeichnung1FieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Bezeichnung2".
		///</para>
		///<para>
		///Field caption: "Bezeichnung 2".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Bezeichnung2
		{
			get { return this.GetNullableString(Bezeichnung2FieldID); }
			set { this[Bezeichnung2FieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Bezeichnung2"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string Bezeichnung2Value
		{
			get { return this.GetString(Bezeichnung2FieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Lieferwoche".
		///</para>
		///<para>
		///Field caption: "Lieferwoche".
		///</para>
		///<para>
		///Field description: "Positionstermin, Lieferwoche".
		///</para>
		///</summary>
		public int? Lieferwoche 
		{
			get { return this.GetNullableInt32(LieferwocheFieldID); }
			set { this[LieferwocheFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Lieferwoche"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int LieferwocheValue
		{
			get { return this.GetInt32(LieferwocheFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Liefertermin".
		///</para>
		///<para>
		///Field caption: "Liefertermin".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public DateTime? Liefertermin 
		{
			// Null here means no date is set. LieferterminValue returns DateTime.MinValue in that
			// case, which callers must not mistake for a real date.
			get { return this.GetNullableDateTime(LieferterminFieldID); }
			set { this[LieferterminFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Liefertermin"/>. (Returns DateTime.MinValue if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public DateTime LieferterminValue
		{
			get { return this.GetDateTime(LieferterminFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Steuercode".
		///</para>
		///<para>
		///Field caption: "Steuercode".
		///</para>
		///<para>
		///Field description: "Preise s. Kommentar zu Steuern.Nur Ausgaben.".
		///</para>
		///</summary>
		public short? Steuercode 
		{
			get { return this.GetNullableInt16(SteuercodeFieldID); }
			set { this[SteuercodeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Steuercode"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short SteuercodeValue
		{
			get { return this.GetInt16(SteuercodeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Steuerperiode".
		///</para>
		///<para>
		///Field caption: "Steuerperiode".
		///</para>
		///<para>
		///Field description: "Preise s. Kommentar zu Steuern.Nur Ausgaben.".
		///</para>
		///</summary>
		public int? Steuerperiode 
		{
			get { return this.GetNullableInt32(SteuerperiodeFieldID); }
			set { this[SteuerperiodeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Steuerperiode"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int SteuerperiodeValue
		{
			get { return this.GetInt32(SteuerperiodeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Steuerklasse".
		///</para>
		///<para>
		///Field caption: "Steuergruppe".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Steuerklasse 
		{
			get { return this.GetNullableInt16(SteuerklasseFieldID); }
			set { this[SteuerklasseFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Steuerklasse"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short SteuerklasseValue
		{
			get { return this.GetInt16(SteuerklasseFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Erloescode".
		///</para>
		///<para>
		///Field caption: "Erlöskennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Erloescode 
		{
			get { return this.GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Erloescode"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short ErloescodeValue
		{
			get { return this.GetInt16(ErloescodeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Wareneinsatzcode".
		///</para>
		///<para>
		///Field caption: "Warenumsatzkennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Wareneinsatzcode 
		{
			get { return this.GetNullableInt16(WareneinsatzcodeFieldID); }
			set { this[WareneinsatzcodeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Wareneinsatzcode"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short WareneinsatzcodeValue
		{
			get { return this.GetInt16(WareneinsatzcodeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Warenbestandcode".
		///</para>
		///<para>
		///Field caption: "Warenbestandkennzeichen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Warenbestandcode 
		{
			get { return this.GetNullableInt16(WarenbestandcodeFieldID); }
			set { this[WarenbestandcodeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Warenbestandcode"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short WarenbestandcodeValue
		{
			get { return this.GetInt16(WarenbestandcodeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Sachkonto".
		///</para>
		///<para>
		///Field caption: "Sachkonto".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Sachkonto
		{
			get { return this.GetNullableString(SachkontoFieldID); }
			set { this[SachkontoFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Sachkonto"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string SachkontoValue
		{
			get { return this.GetString(SachkontoFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "SachkontoWZ".
		///</para>
		///<para>
		///Field caption: "Sachkonto Warenumsatz".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string SachkontoWZ
		{
			get { return this.GetNullableString(SachkontoWZFieldID); }
			set { this[SachkontoWZFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="SachkontoWZ"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string SachkontoWZValue
		{
			get { return this.GetString(SachkontoWZFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "SachkontoWB".
		///</para>
		///<para>
		///Field caption: "Sachkonto Warenbestand".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string SachkontoWB
		{
			get { return this.GetNullableString(SachkontoWBFieldID); }
			set { this[SachkontoWBFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="SachkontoWB"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string SachkontoWBValue
		{
			get { return this.GetString(SachkontoWBFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Kostenstelle".
		///</para>
		///<para>
		///Field caption: "Kostenstelle".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Kostenstelle
		{
			get { return this.GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Kostenstelle"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string KostenstelleValue
		{
			get { return this.GetString(KostenstelleFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Kostentraeger".
		///</para>
		///<para>
		///Field caption: "Kostenträger".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Kostentraeger
		{
			get { return this.GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Kostentraeger"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string KostentraegerValue
		{
			get { return this.GetString(KostentraegerFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Einzelpreis".
		///</para>
		///<para>
		///Field caption: "Einzelpreis".
		///</para>
		///<para>
		///Field description: "Gilt für die Maßeinheit .MengeVK".
		///</para>
		///</summary>
		public decimal? Einzelpreis 
		{
			// The price is nullable. EinzelpreisValue turns null into 0, so a missing price and a
			// zero price look the same through that getter.
			get { return this.GetNullableDecimal(EinzelpreisFieldID); }
			set { this[EinzelpreisFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Einzelpreis"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal EinzelpreisValue
		{
			get { return this.GetDecimal(EinzelpreisFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "EinzelpreisNks".
		///</para>
		///<para>
		///Field caption: "EinzelpreisNks".
		///</para>
		///<para>
		///Field description: "Einzelpreis-Nachkommastellen.".
		///</para>
		///</summary>
		public short? EinzelpreisNks 
		{
			get { return this.GetNullableInt16(EinzelpreisNksFieldID); }
			set { this[EinzelpreisNksFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="EinzelpreisNks"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short EinzelpreisNksValue
		{
			get { return this.GetInt16(EinzelpreisNksFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "EinzelpreisManuell".
		///</para>
		///<para>
		///Field caption: "EinzelpreisManuell".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool EinzelpreisManuell
		{
			// Same short-backed flag pattern: any non-zero value reads as true.
			get { return Convert.ToBoolean(this.GetInt16(EinzelpreisManuellFieldID)); }
			// Written as -1 for true and 0 for false, like the other flag fields in this class.
			set { if(value) this[EinzelpreisManuellFieldID] = (short) -1; else this[EinzelpreisManuellFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "RabattfaehigPos".
		///</para>
		///<para>
		///Field caption: "RabattfaehigPos".
		///</para>
		///<para>
		///Field description: "True wenn noch keine Rabattierung stattgefunden hat.".
		///</para>
		///</summary>
		public bool RabattfaehigPos
		{
			// This is a short-backed flag in which any non-zero value counts as true.
			get { return Convert.ToBoolean(this.GetInt16(RabattfaehigPosFieldID)); }
			// True is stored as -1, matching the other boolean fields.
			set { if(value) this[RabattfaehigPosFieldID] = (short) -1; else this[RabattfaehigPosFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "RabattfaehigArtikel".
		///</para>
		///<para>
		///Field caption: "RabattfaehigArtikel".
		///</para>
		///<para>
		///Field description: "True wenn der Artikel einen Rabatt zulässt.".
		///</para>
		///</summary>
		public bool RabattfaehigArtikel
		{
			// Any non-zero stored short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(RabattfaehigArtikelFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[RabattfaehigArtikelFieldID] = (short) -1; else this[RabattfaehigArtikelFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Rabatt".
		///</para>
		///<para>
		///Field caption: "Rabatt %".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Rabatt 
		{
			get { return this.GetNullableDecimal(RabattFieldID); }
			set { this[RabattFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Rabatt"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal RabattValue
		{
			get { return this.GetDecimal(RabattFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Rabattbetrag".
		///</para>
		///<para>
		///Field caption: "Rabattbetrag".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Rabattbetrag 
		{
			get { return this.GetNullableDecimal(RabattbetragFieldID); }
			set { this[RabattbetragFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Rabattbetrag"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal RabattbetragValue
		{
			get { return this.GetDecimal(RabattbetragFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Gesamtpreis".
		///</para>
		///<para>
		///Field caption: "Gesamtpreis".
		///</para>
		///<para>
		///Field description: "Gesamtpreis der Position (Betragfeld Nettowert).Nur Ausgaben.".
		///</para>
		///</summary>
		public decimal? Gesamtpreis 
		{
			get { return this.GetNullableDecimal(GesamtpreisFieldID); }
			set { this[GesamtpreisFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Gesamtpreis"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisValue
		{
			get { return this.GetDecimal(GesamtpreisFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GesamtpreisIntern".
		///</para>
		///<para>
		///Field caption: "GesamtpreisIntern".
		///</para>
		///<para>
		///Field description: "Nur EK: Nettobetrag der Position.Nur Ausgaben.".
		///</para>
		///</summary>
		public decimal? GesamtpreisIntern 
		{
			get { return this.GetNullableDecimal(GesamtpreisInternFieldID); }
			set { this[GesamtpreisInternFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GesamtpreisIntern"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternValue
		{
			get { return this.GetDecimal(GesamtpreisInternFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GesamtpreisInternBrutto".
		///</para>
		///<para>
		///Field caption: "GesamtpreisInternBrutto".
		///</para>
		///<para>
		///Field description: "Brutto-Basis-Gesamtpreis (EK-Seite).".
		///</para>
		///</summary>
		public decimal? GesamtpreisInternBrutto 
		{
			get { return this.GetNullableDecimal(GesamtpreisInternBruttoFieldID); }
			set { this[GesamtpreisInternBruttoFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GesamtpreisInternBrutto"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternBruttoValue
		{
			get { return this.GetDecimal(GesamtpreisInternBruttoFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GesamtpreisInternEW".
		///</para>
		///<para>
		///Field caption: "GesamtpreisInternEW".
		///</para>
		///<para>
		///Field description: "Einkaufspreis-Brutto-Basis des materialwirksamen Artikelteils.".
		///</para>
		///</summary>
		public decimal? GesamtpreisInternEW 
		{
			get { return this.GetNullableDecimal(GesamtpreisInternEWFieldID); }
			set { this[GesamtpreisInternEWFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GesamtpreisInternEW"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamtpreisInternEWValue
		{
			get { return this.GetDecimal(GesamtpreisInternEWFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "IstGewaehrleistung".
		///</para>
		///<para>
		///Field caption: "IstGewaehrleistung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool IstGewaehrleistung
		{
			// Any non-zero short reads as true. Null reads as 0, which is false.
			get { return Convert.ToBoolean(this.GetInt16(IstGewaehrleistungFieldID)); }
			// Stored as -1 for true and 0 for false.
			set { if(value) this[IstGewaehrleistungFieldID] = (short) -1; else this[IstGewaehrleistungFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MittlererEK".
		///</para>
		///<para>
		///Field caption: "Mittlerer EK".
		///</para>
		///<para>
		///Field description: "mittlerer Einkaufspreis zum Zeitpunkt der Erfassung.Nur Ausgaben.".
		///</para>
		///</summary>
		public decimal? MittlererEK 
		{
			get { return this.GetNullableDecimal(MittlererEKFieldID); }
			set { this[MittlererEKFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MittlererEK"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MittlererEKValue
		{
			get { return this.GetDecimal(MittlererEKFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Roherloesberechnung".
		///</para>
		///<para>
		///Field caption: "Roherloesberechnung".
		///</para>
		///<para>
		///Field description: "Typ der bei Rabattierung verwendeten neuen EK-Basis:1=% bezogen auf den Einkaufspreis;2=FESTpreis.".
		///</para>
		///</summary>
		public short? Roherloesberechnung 
		{
			get { return this.GetNullableInt16(RoherloesberechnungFieldID); }
			set { this[RoherloesberechnungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Roherloesberechnung"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short RoherloesberechnungValue
		{
			get { return this.GetInt16(RoherloesberechnungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Festpreis".
		///</para>
		///<para>
		///Field caption: "Festpreissatz ID".
		///</para>
		///<para>
		///Field description: "Verlinkung zum [link type='table' table='PJArtikelPreissaetze' column='PreissatzNr']Festpreis[/link], dass der erste Schritt in der Preissatzfolge sein muss.".
		///</para>
		///</summary>
		public int? Festpreis 
		{
			get { return this.GetNullableInt32(FestpreisFieldID); }
			set { this[FestpreisFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Festpreis"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int FestpreisValue
		{
			get { return this.GetInt32(FestpreisFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Roherloes".
		///</para>
		///<para>
		///Field caption: "Roherloes".
		///</para>
		///<para>
		///Field description: "Nur EK: Rohertrag (Differenz EK-Net und GSP-Net.".
		///</para>
		///</summary>
		public decimal? Roherloes 
		{
			get { return this.GetNullableDecimal(RoherloesFieldID); }
			set { this[RoherloesFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Roherloes"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal RoherloesValue
		{
			get { return this.GetDecimal(RoherloesFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Menge".
		///</para>
		///<para>
		///Field caption: "Menge".
		///</para>
		///<para>
		///Field description: "Menge.Nur Ausgaben.".
		///</para>
		///</summary>
		public decimal? Menge 
		{
			// The quantity is nullable. MengeValue reads null as 0, so sums built from it will
			// treat a missing quantity as zero.
			get { return this.GetNullableDecimal(MengeFieldID); }
			set { this[MengeFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Menge"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			get { return this.GetDecimal(MengeFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Mengeneinheit".
		///</para>
		///<para>
		///Field caption: "Mengeneinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Mengeneinheit
		{
			get { return this.GetNullableString(MengeneinheitFieldID); }
			set { this[MengeneinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Mengeneinheit"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeneinheitValue
		{
			get { return this.GetString(MengeneinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeArt".
		///</para>
		///<para>
		///Field caption: "MengeArt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? MengeArt 
		{
			get { return this.GetNullableInt16(MengeArtFieldID); }
			set { this[MengeArtFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeArt"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short MengeArtValue
		{
			get { return this.GetInt16(MengeArtFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeBasis".
		///</para>
		///<para>
		///Field caption: "Menge in Basiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? MengeBasis 
		{
			get { return this.GetNullableDecimal(MengeBasisFieldID); }
			set { this[MengeBasisFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeBasis"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MengeBasisValue
		{
			get { return this.GetDecimal(MengeBasisFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeBasiseinheit".
		///</para>
		///<para>
		///Field caption: "Basiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeBasiseinheit
		{
			get { return this.GetNullableString(MengeBasiseinheitFieldID); }
			set { this[MengeBasiseinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeBasiseinheit"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeBasiseinheitValue
		{
			get { return this.GetString(MengeBasiseinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeBasisNKS".
		///</para>
		///<para>
		///Field caption: "MengeBasisNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? MengeBasisNKS 
		{
			get { return this.GetNullableInt16(MengeBasisNKSFieldID); }
			set { this[MengeBasisNKSFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeBasisNKS"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short MengeBasisNKSValue
		{
			get { return this.GetInt16(MengeBasisNKSFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVKEinheit".
		///</para>
		///<para>
		///Field caption: "Mengeneinheit VK".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeVKEinheit
		{
			get { return this.GetNullableString(MengeVKEinheitFieldID); }
			set { this[MengeVKEinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVKEinheit"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeVKEinheitValue
		{
			get { return this.GetString(MengeVKEinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVKUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeVKUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? MengeVKUmrechnung 
		{
			get { return this.GetNullableDecimal(MengeVKUmrechnungFieldID); }
			set { this[MengeVKUmrechnungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVKUmrechnung"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MengeVKUmrechnungValue
		{
			get { return this.GetDecimal(MengeVKUmrechnungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVKBerechnung".
		///</para>
		///<para>
		///Field caption: "MengeVKBerechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeVKBerechnung
		{
			get { return this.GetNullableString(MengeVKBerechnungFieldID); }
			set { this[MengeVKBerechnungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVKBerechnung"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeVKBerechnungValue
		{
			get { return this.GetString(MengeVKBerechnungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVKDimensionen".
		///</para>
		///<para>
		///Field caption: "MengeVKDimensionen".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeVKDimensionen
		{
			get { return this.GetNullableString(MengeVKDimensionenFieldID); }
			set { this[MengeVKDimensionenFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVKDimensionen"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeVKDimensionenValue
		{
			get { return this.GetString(MengeVKDimensionenFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVKNKS".
		///</para>
		///<para>
		///Field caption: "MengeVKNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? MengeVKNKS 
		{
			get { return this.GetNullableInt16(MengeVKNKSFieldID); }
			set { this[MengeVKNKSFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVKNKS"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short MengeVKNKSValue
		{
			get { return this.GetInt16(MengeVKNKSFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVPEinheit".
		///</para>
		///<para>
		///Field caption: "MengeVPEinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeVPEinheit
		{
			get { return this.GetNullableString(MengeVPEinheitFieldID); }
			set { this[MengeVPEinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVPEinheit"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeVPEinheitValue
		{
			get { return this.GetString(MengeVPEinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVPUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeVPUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? MengeVPUmrechnung 
		{
			get { return this.GetNullableDecimal(MengeVPUmrechnungFieldID); }
			set { this[MengeVPUmrechnungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVPUmrechnung"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MengeVPUmrechnungValue
		{
			get { return this.GetDecimal(MengeVPUmrechnungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeVPNKS".
		///</para>
		///<para>
		///Field caption: "MengeVPNKS".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? MengeVPNKS 
		{
			get { return this.GetNullableInt16(MengeVPNKSFieldID); }
			set { this[MengeVPNKSFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeVPNKS"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short MengeVPNKSValue
		{
			get { return this.GetInt16(MengeVPNKSFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Dimensionstext".
		///</para>
		///<para>
		///Field caption: "Dimensionstext".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Dimensionstext
		{
			get { return this.GetNullableString(DimensionstextFieldID); }
			set { this[DimensionstextFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Dimensionstext"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string DimensionstextValue
		{
			get { return this.GetString(DimensionstextFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "DimensionstextHTML".
		///</para>
		///<para>
		///Field caption: "DimensionstextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string DimensionstextHTML
		{
			get { return this.GetNullableString(DimensionstextHTMLFieldID); }
			set { this[DimensionstextHTMLFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="DimensionstextHTML"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string DimensionstextHTMLValue
		{
			get { return this.GetString(DimensionstextHTMLFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "DimensionstextRTF".
		///</para>
		///<para>
		///Field caption: "DimensionstextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string DimensionstextRTF
		{
			get { return this.GetNullableString(DimensionstextRTFFieldID); }
			set { this[DimensionstextRTFFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="DimensionstextRTF"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string DimensionstextRTFValue
		{
			get { return this.GetString(DimensionstextRTFFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Langtext".
		///</para>
		///<para>
		///Field caption: "Langtext".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string Langtext
		{
			get { return this.GetNullableString(LangtextFieldID); }
			set { this[LangtextFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Langtext"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string LangtextValue
		{
			get { return this.GetString(LangtextFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "LangtextHTML".
		///</para>
		///<para>
		///Field caption: "LangtextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string LangtextHTML
		{
			get { return this.GetNullableString(LangtextHTMLFieldID); }
			set { this[LangtextHTMLFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="LangtextHTML"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string LangtextHTMLValue
		{
			get { return this.GetString(LangtextHTMLFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "LangtextRTF".
		///</para>
		///<para>
		///Field caption: "LangtextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string LangtextRTF
		{
			get { return this.GetNullableString(LangtextRTFFieldID); }
			set { this[LangtextRTFFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="LangtextRTF"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string LangtextRTFValue
		{
			get { return this.GetString(LangtextRTFFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Preiseinheit".
		///</para>
		///<para>
		///Field caption: "Preiseinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? Preiseinheit 
		{
			get { return this.GetNullableInt32(PreiseinheitFieldID); }
			set { this[PreiseinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Preiseinheit"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int PreiseinheitValue
		{
			get { return this.GetInt32(PreiseinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "IstErledigt".
		///</para>
		///<para>
		///Field caption: "Erledigt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool IstErledigt
		{
			// This is a short-backed flag, so any non-zero value reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstErledigtFieldID)); }
			// Written as -1 for true and 0 for false.
			set { if(value) this[IstErledigtFieldID] = (short) -1; else this[IstErledigtFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Seitenumbruch".
		///</para>
		///<para>
		///Field caption: "Seitenumbruch".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool Seitenumbruch
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(SeitenumbruchFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[SeitenumbruchFieldID] = (short) -1; else this[SeitenumbruchFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Provisionsfaehig".
		///</para>
		///<para>
		///Field caption: "Provisionsfähig".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool Provisionsfaehig
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(ProvisionsfaehigFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[ProvisionsfaehigFieldID] = (short) -1; else this[ProvisionsfaehigFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Provisionssatz".
		///</para>
		///<para>
		///Field caption: "Provisionssatz".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Provisionssatz 
		{
			get { return this.GetNullableDecimal(ProvisionssatzFieldID); }
			set { this[ProvisionssatzFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Provisionssatz"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal ProvisionssatzValue
		{
			get { return this.GetDecimal(ProvisionssatzFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Provision".
		///</para>
		///<para>
		///Field caption: "Provision".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Provision 
		{
			get { return this.GetNullableDecimal(ProvisionFieldID); }
			set { this[ProvisionFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Provision"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal ProvisionValue
		{
			get { return this.GetDecimal(ProvisionFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Chargenpflicht".
		///</para>
		///<para>
		///Field caption: "Chargenpflicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Chargenpflicht 
		{
			get { return this.GetNullableInt16(ChargenpflichtFieldID); }
			set { this[ChargenpflichtFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Chargenpflicht"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short ChargenpflichtValue
		{
			get { return this.GetInt16(ChargenpflichtFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Einzelgewicht".
		///</para>
		///<para>
		///Field caption: "Einzelgewicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Einzelgewicht 
		{
			get { return this.GetNullableDecimal(EinzelgewichtFieldID); }
			set { this[EinzelgewichtFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Einzelgewicht"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal EinzelgewichtValue
		{
			get { return this.GetDecimal(EinzelgewichtFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Gesamtgewicht".
		///</para>
		///<para>
		///Field caption: "Gesamtgewicht".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Gesamtgewicht 
		{
			get { return this.GetNullableDecimal(GesamtgewichtFieldID); }
			set { this[GesamtgewichtFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Gesamtgewicht"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamtgewichtValue
		{
			get { return this.GetDecimal(GesamtgewichtFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeGPEinheit".
		///</para>
		///<para>
		///Field caption: "MengeGPEinheit".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string MengeGPEinheit
		{
			get { return this.GetNullableString(MengeGPEinheitFieldID); }
			set { this[MengeGPEinheitFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeGPEinheit"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string MengeGPEinheitValue
		{
			get { return this.GetString(MengeGPEinheitFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MengeGPUmrechnung".
		///</para>
		///<para>
		///Field caption: "MengeGPUmrechnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? MengeGPUmrechnung 
		{
			get { return this.GetNullableDecimal(MengeGPUmrechnungFieldID); }
			set { this[MengeGPUmrechnungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="MengeGPUmrechnung"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal MengeGPUmrechnungValue
		{
			get { return this.GetDecimal(MengeGPUmrechnungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GrundpreisBasis".
		///</para>
		///<para>
		///Field caption: "GrundpreisBasis ".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? GrundpreisBasis 
		{
			get { return this.GetNullableDecimal(GrundpreisBasisFieldID); }
			set { this[GrundpreisBasisFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GrundpreisBasis"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GrundpreisBasisValue
		{
			get { return this.GetDecimal(GrundpreisBasisFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "IstReserviert".
		///</para>
		///<para>
		///Field caption: "IstReserviert".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool IstReserviert
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstReserviertFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[IstReserviertFieldID] = (short) -1; else this[IstReserviertFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Variantendruck".
		///</para>
		///<para>
		///Field caption: "Variantendruck".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? Variantendruck 
		{
			get { return this.GetNullableInt16(VariantendruckFieldID); }
			set { this[VariantendruckFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Variantendruck"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short VariantendruckValue
		{
			get { return this.GetInt16(VariantendruckFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Artikelart".
		///</para>
		///<para>
		///Field caption: "Artikelart".
		///</para>
		///<para>
		///Field description: "Artikelart:17=BestellArtikel;18=BestellArtikelStuecklisteN;19=BestellStuecklisteF;20=BestellStuecklisteFZ;22=BestellArtikelErsatzteil;23=BestellDienstleistung;24=BestellStuecklisteBVariante;26=BestellStuecklisteBVarianteErsatzt;161=BestellUebernahmeKomponente;161=Frei definierbar(vgl. Entwicklerdoku für Pflege der Artikelarten)".
		///</para>
		///</summary>
		public short? Artikelart 
		{
			get { return this.GetNullableInt16(ArtikelartFieldID); }
			set { this[ArtikelartFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Artikelart"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short ArtikelartValue
		{
			get { return this.GetInt16(ArtikelartFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "RessourcenRef".
		///</para>
		///<para>
		///Field caption: "RessourcenRef".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string RessourcenRef
		{
			get { return this.GetNullableString(RessourcenRefFieldID); }
			set { this[RessourcenRefFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="RessourcenRef"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string RessourcenRefValue
		{
			get { return this.GetString(RessourcenRefFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "BildTan".
		///</para>
		///<para>
		///Field caption: "BildTan".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? BildTan 
		{
			get { return this.GetNullableInt32(BildTanFieldID); }
			set { this[BildTanFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="BildTan"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int BildTanValue
		{
			get { return this.GetInt32(BildTanFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "FibuTanAZ".
		///</para>
		///<para>
		///Field caption: "FibuTanAZ".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? FibuTanAZ 
		{
			get { return this.GetNullableInt32(FibuTanAZFieldID); }
			set { this[FibuTanAZFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="FibuTanAZ"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int FibuTanAZValue
		{
			get { return this.GetInt32(FibuTanAZFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Lagerplatzzuordnung".
		///</para>
		///<para>
		///Field caption: "Lagerplatzzuordnung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool Lagerplatzzuordnung
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(LagerplatzzuordnungFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[LagerplatzzuordnungFieldID] = (short) -1; else this[LagerplatzzuordnungFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "SaveStatus".
		///</para>
		///<para>
		///Field caption: "SaveStatus".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? SaveStatus 
		{
			get { return this.GetNullableInt32(SaveStatusFieldID); }
			set { this[SaveStatusFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="SaveStatus"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int SaveStatusValue
		{
			get { return this.GetInt32(SaveStatusFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ProjektEKBelPosID".
		///</para>
		///<para>
		///Field caption: "ProjektEK-Beleg-ID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? ProjektEKBelPosID 
		{
			get { return this.GetNullableInt32(ProjektEKBelPosIDFieldID); }
			set { this[ProjektEKBelPosIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ProjektEKBelPosID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int ProjektEKBelPosIDValue
		{
			get { return this.GetInt32(ProjektEKBelPosIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GGBerechnet".
		///</para>
		///<para>
		///Field caption: "GGBerechnet".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? GGBerechnet 
		{
			get { return this.GetNullableDecimal(GGBerechnetFieldID); }
			set { this[GGBerechnetFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GGBerechnet"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GGBerechnetValue
		{
			get { return this.GetDecimal(GGBerechnetFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GGErfuelltProjekt".
		///</para>
		///<para>
		///Field caption: "GGErfuelltProjekt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool GGErfuelltProjekt
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(GGErfuelltProjektFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[GGErfuelltProjektFieldID] = (short) -1; else this[GGErfuelltProjektFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GGGeliefert".
		///</para>
		///<para>
		///Field caption: "GGGeliefert".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? GGGeliefert 
		{
			get { return this.GetNullableDecimal(GGGeliefertFieldID); }
			set { this[GGGeliefertFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GGGeliefert"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GGGeliefertValue
		{
			get { return this.GetDecimal(GGGeliefertFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "GGBestellt".
		///</para>
		///<para>
		///Field caption: "GGBestellt".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? GGBestellt 
		{
			get { return this.GetNullableDecimal(GGBestelltFieldID); }
			set { this[GGBestelltFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="GGBestellt"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GGBestelltValue
		{
			get { return this.GetDecimal(GGBestelltFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "UrsprungsID".
		///</para>
		///<para>
		///Field caption: "UrsprungsID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? UrsprungsID 
		{
			get { return this.GetNullableInt32(UrsprungsIDFieldID); }
			set { this[UrsprungsIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="UrsprungsID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int UrsprungsIDValue
		{
			get { return this.GetInt32(UrsprungsIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ZubehoerKennung".
		///</para>
		///<para>
		///Field caption: "ZubehoerKennung".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public short? ZubehoerKennung 
		{
			get { return this.GetNullableInt16(ZubehoerKennungFieldID); }
			set { this[ZubehoerKennungFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ZubehoerKennung"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short ZubehoerKennungValue
		{
			get { return this.GetInt16(ZubehoerKennungFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ZubehoerText".
		///</para>
		///<para>
		///Field caption: "ZubehoerText".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string ZubehoerText
		{
			get { return this.GetNullableString(ZubehoerTextFieldID); }
			set { this[ZubehoerTextFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ZubehoerText"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ZubehoerTextValue
		{
			get { return this.GetString(ZubehoerTextFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ZubehoerTextHTML".
		///</para>
		///<para>
		///Field caption: "ZubehoerTextHTML".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string ZubehoerTextHTML
		{
			get { return this.GetNullableString(ZubehoerTextHTMLFieldID); }
			set { this[ZubehoerTextHTMLFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ZubehoerTextHTML"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ZubehoerTextHTMLValue
		{
			get { return this.GetString(ZubehoerTextHTMLFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ZubehoerTextRTF".
		///</para>
		///<para>
		///Field caption: "ZubehoerTextRTF".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public string ZubehoerTextRTF
		{
			get { return this.GetNullableString(ZubehoerTextRTFFieldID); }
			set { this[ZubehoerTextRTFFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ZubehoerTextRTF"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ZubehoerTextRTFValue
		{
			get { return this.GetString(ZubehoerTextRTFFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "ZubehoerID".
		///</para>
		///<para>
		///Field caption: "ZubehoerID".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public int? ZubehoerID 
		{
			get { return this.GetNullableInt32(ZubehoerIDFieldID); }
			set { this[ZubehoerIDFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="ZubehoerID"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public int ZubehoerIDValue
		{
			get { return this.GetInt32(ZubehoerIDFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Artikelmemo".
		///</para>
		///<para>
		///Field caption: "Artikelmemo".
		///</para>
		///<para>
		///Field description: "Artikelmemo zum Zeitpunkt der Erfassung".
		///</para>
		///</summary>
		public string Artikelmemo
		{
			get { return this.GetNullableString(ArtikelmemoFieldID); }
			set { this[ArtikelmemoFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Artikelmemo"/>. (Returns empty string if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public string ArtikelmemoValue
		{
			get { return this.GetString(ArtikelmemoFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "MittlererEKManuell".
		///</para>
		///<para>
		///Field caption: "MittlererEKManuell".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool MittlererEKManuell
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(MittlererEKManuellFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[MittlererEKManuellFieldID] = (short) -1; else this[MittlererEKManuellFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Einzeleigenmasse".
		///</para>
		///<para>
		///Field caption: "Einzeleigenmasse".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Einzeleigenmasse 
		{
			get { return this.GetNullableDecimal(EinzeleigenmasseFieldID); }
			set { this[EinzeleigenmasseFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Einzeleigenmasse"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal EinzeleigenmasseValue
		{
			get { return this.GetDecimal(EinzeleigenmasseFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Gesamteigenmasse".
		///</para>
		///<para>
		///Field caption: "Gesamteigenmasse".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public decimal? Gesamteigenmasse 
		{
			get { return this.GetNullableDecimal(GesamteigenmasseFieldID); }
			set { this[GesamteigenmasseFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="Gesamteigenmasse"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public decimal GesamteigenmasseValue
		{
			get { return this.GetDecimal(GesamteigenmasseFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "SCKennzeichen".
		///</para>
		///<para>
		///Field caption: "SCKennzeichen".
		///</para>
		///<para>
		///Field description: "Größenschlüsselkennzeichen: 0=OhneGS; 1=Fertigmenge; 2=GSStraightSum; 3=GSGradient.".
		///</para>
		///</summary>
		public short? SCKennzeichen 
		{
			get { return this.GetNullableInt16(SCKennzeichenFieldID); }
			set { this[SCKennzeichenFieldID] = value; }
		}

		/// <summary>
		/// Returns the non-nullable value of the field <see cref="SCKennzeichen"/>. (Returns 0 if the value is null.)
		/// </summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public short SCKennzeichenValue
		{
			get { return this.GetInt16(SCKennzeichenFieldID); }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "IstSkontierfaehig".
		///</para>
		///<para>
		///Field caption: "Skontofähig".
		///</para>
		///<para>
		///Field description: "".
		///</para>
		///</summary>
		public bool IstSkontierfaehig
		{
			// Any non-zero short reads as true.
			get { return Convert.ToBoolean(this.GetInt16(IstSkontierfaehigFieldID)); }
			// Stored as -1 or 0.
			set { if(value) this[IstSkontierfaehigFieldID] = (short) -1; else this[IstSkontierfaehigFieldID] = (short) 0; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "BezugPosition".
		///</para>
		///<para>
		///Field caption: "Positionszählung".
		///</para>
		///<para>
		///Field description: "Nummer der laufenden PJBelege_Positionen-Position.".
		///</para>
		///</summary>
		public int BezugPosition
		{
			// Unlike most fields, BezugPosition is read as a non-nullable int, so a stored null
			// comes back as 0.
			get { return this.GetInt32(BezugPositionFieldID); }
			set { this[BezugPositionFieldID] = value; }
		}

		/// <summary>
		///<para>
		///Gets or sets the value of the field with ID "Timestamp".
		///</para>
		///<para>
		///Field caption: "Timestamp".
		///</para>
		///<para>
		///Field description: "Format damit der Server Updates treffen kann.".
		///</para>
		///</summary>
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			// The row version bytes are kept as they are. Changing them by hand could make a later
			// update fail to match the stored row.
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Returns the data entity type of this item. Attributes may use this
		/// revealing representation to construct dynamic bindings at execution time.
		/// </summary>
		public override Type EntityType
		{
			// This always returns this class's own type, even when called on an instance of a
			// derived class.
			get { return typeof(PJBelegePositionenItem); }
		}

		
		/// <summary>
		/// The attribute names the item type held in the set. It must match
		/// PJBelegePositionenLagerSet's item type, PJBelegePositionenLagerItem.
		/// </summary>
		[TypeContained(typeof(PJBelegePositionenLagerItem))]
		public PJBelegePositionenLagerSet RelatedPJBelegePositionenLager
		{
			get
			{
				// The child set is cached in the container under a fixed name. Later reads return
				// the same set object, with any changes made to it, instead of querying again. The
				// name string must match the one passed to AddChild below, or every read would
				// load and add a new set.
				PJBelegePositionenLagerSet relatedLoader = (PJBelegePositionenLagerSet) Container.GetChild("RelatedPJBelegePositionenLager");

				if (relatedLoader == null)
				{
					// On the first read the set is loaded through
					// GetRelatedPJBelegePositionenLager. For an item in the New state that is an
					// empty set, not a database query.
					relatedLoader = this.GetRelatedPJBelegePositionenLager();
					// The parent link is set before the set is cached, so that any later work done
					// through Parent sees this item. That presumably includes the key copying in
					// UpdateConstrainedData.
					relatedLoader.Parent = this;

					// Once cached, the set is not reloaded on later reads, even if this item's key
					// fields change afterwards.
					Container.AddChild("RelatedPJBelegePositionenLager", relatedLoader);
				}

				return relatedLoader;
			}
		}
			
		/// <summary>
		/// The attribute declares PJBelegePositionenReferenzItem as the element type of this set.
		/// It must stay in step with the set type.
		/// </summary>
		[TypeContained(typeof(PJBelegePositionenReferenzItem))]
		public PJBelegePositionenReferenzSet RelatedPJBelegePositionenReferenz
		{
			get
			{
				// This works the same way as the stock set above, under its own fixed child name.
				// The name must stay identical to the one used in AddChild below.
				PJBelegePositionenReferenzSet relatedLoader = (PJBelegePositionenReferenzSet) Container.GetChild("RelatedPJBelegePositionenReferenz");

				if (relatedLoader == null)
				{
					// For an item still in the New state this returns an empty set. No query is
					// sent for a key that has not been stored yet.
					relatedLoader = this.GetRelatedPJBelegePositionenReferenz();
					// The parent is assigned before caching so that the set and its items refer
					// back to this position.
					relatedLoader.Parent = this;

					// Only the first read adds the child. After that, GetChild finds it, so the
					// set is loaded at most once per container.
					Container.AddChild("RelatedPJBelegePositionenReferenz", relatedLoader);
				}

				return relatedLoader;
			}
		}
			
		/// <summary>
		/// Creates an unsaved instance of the <see cref="PJBelegePositionenItem" /> type by the primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> instance.</param>
		/// <param name="belPosID">The default value is 0.</param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		public static PJBelegePositionenItem Create(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant)
		{
			// The item is built from its key only and is not written to the database. Saving is
			// left to the caller through the adapter attached here.
			PJBelegePositionenItem newItem = new PJBelegePositionenItem(belPosID, erfassungstyp, mandant);
			// The adapter must be attached before the item is used.
			// GetRelatedPJBelegePositionenLager and GetRelatedPJBelegePositionenReferenz pass
			// this.Adapter on to their Fetch calls once the item is no longer New.
			newItem.Adapter = adapter;

			// The returned item holds only its key. Every other field is still unset until the
			// caller fills it in.
			return newItem;
		}

		/// <summary>
		/// Loads an instance of the <see cref="PJBelegePositionenItem" /> type by the primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> instance.</param>
		/// <param name="belPosID">The default value is 0.</param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		public static PJBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant)
		{
			// This overload is a shortcut that reads committed data only, passing false for
			// uncommittedSnapshot.
			return Fetch(adapter, belPosID, erfassungstyp, mandant, false);
		}

		/// <summary>
		/// Loads an instance of the <see cref="PJBelegePositionenItem" /> type by the primary key.
		/// </summary>
		/// <param name="adapter">The adapter object that maintains the database connection.</param>
		/// <param name="belPosID">The default value is 0.</param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot">Indicates whether all uncommitted changes outside the adapter scope should be also read. Note: You should use this option with care since uncommitted placeholders might restrict querying a bit.</param>
		public static PJBelegePositionenItem Fetch(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
		{
			// The parameter list is built fresh on every call, so the UncommittedSnapshot setting
			// applies only to this one query.
			QueryParameterList parameters = new QueryParameterList();
			// When this is true, changes that are not yet committed and lie outside the adapter
			// scope are also read. The default overload always passes false.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All three key parts are added as clause parameters. Leaving one out would turn the
			// lookup into a match on a partial key.
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parameters.AddClauseParameter(MandantFieldID, mandant);

			// The lookup is delegated to the parameter-based overload, so key lookups and custom
			// queries share one path into the adapter.
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Loads an instance of the <see cref="PJBelegePositionenItem" /> type by the specified <see cref="QueryParameterList" />.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> instance.</param>
		/// <param name="parameters">The instance of the <see cref="QueryParameterList" /> type.</param>
		public static PJBelegePositionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter already returns this type through the generic call. The cast only fixes
			// the static type of the result. What comes back when no row matches is decided by the
			// adapter.
			return (PJBelegePositionenItem) adapter.Fetch<PJBelegePositionenItem>(parameters);
		}

		/// <summary>
		/// Deletes an instance of the <see cref="PJBelegePositionenItem" /> type by the primary key.
		/// </summary>
		/// <param name="adapter">The <see cref="IEntityAdapter" /> instance.</param>
		/// <param name="belPosID">The default value is 0.</param>
		/// <param name="erfassungstyp"></param>
		/// <param name="mandant"></param>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int erfassungstyp, short mandant)
		{
			// Only the key fields are set on this temporary item. The delete relies on the key
			// alone, so the other fields keep their defaults.
			PJBelegePositionenItem deletableItem = new PJBelegePositionenItem(belPosID, erfassungstyp, mandant);
			// Failure is reported through the returned bool and not as an exception. A false
			// result can mean that no row with this key existed, or that the delete failed, and
			// the caller cannot tell the two apart from this value.
			return adapter.TryDelete(deletableItem).IsSucceeded;
		}

		
		/// <summary>
		/// Loads the related <see cref="PJBelegePositionenLagerSet" />.
		/// </summary>
		public PJBelegePositionenLagerSet GetRelatedPJBelegePositionenLager()
		{
			// A New item has no stored row yet, so its key cannot match any stock rows. An empty
			// set is returned without touching the adapter, which may also be unset at this point.
			if (this.State == EntityDataState.New)
				return new PJBelegePositionenLagerSet();
			
			// The rows are selected by the full three-part key of this position. The trailing
			// false reads only committed data, matching the default Fetch overload.
			return PJBelegePositionenLagerSet.Fetch
			(
				this.Adapter,
				this.BelPosID, 
				this.Erfassungstyp, 
				this.Mandant, 
				false
			);
		}
		
		/// <summary>
		/// Loads the related <see cref="PJBelegePositionenReferenzSet" />.
		/// </summary>
		public PJBelegePositionenReferenzSet GetRelatedPJBelegePositionenReferenz()
		{
			// As for the stock set, an unsaved item gets an empty reference set and no query is
			// made.
			if (this.State == EntityDataState.New)
				return new PJBelegePositionenReferenzSet();
			
			// The rows are selected by BelPosID, Erfassungstyp and Mandant together. The false
			// flag leaves uncommitted changes outside the adapter scope unread.
			return PJBelegePositionenReferenzSet.Fetch
			(
				this.Adapter,
				this.BelPosID, 
				this.Erfassungstyp, 
				this.Mandant, 
				false
			);
		}
		
		/// <summary>
		/// Updates the foreign key fields of a given child entity.
		/// </summary>
		/// <param name="childEntity">The child entity instance to be updated.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Child rows are linked to this position by the same three-part key (BelPosID,
			// Erfassungstyp, Mandant). All three fields are copied so a child never holds part of
			// one parent's key and part of another's. Any other child type passes through
			// unchanged.
			if (childEntity is PJBelegePositionenLagerItem)
			{
				((PJBelegePositionenLagerItem) childEntity).BelPosID = this.BelPosID;
				((PJBelegePositionenLagerItem) childEntity).Erfassungstyp = this.Erfassungstyp;
				((PJBelegePositionenLagerItem) childEntity).Mandant = this.Mandant;
			}
			else if (childEntity is PJBelegePositionenReferenzItem)
			{
				((PJBelegePositionenReferenzItem) childEntity).BelPosID = this.BelPosID;
				((PJBelegePositionenReferenzItem) childEntity).Erfassungstyp = this.Erfassungstyp;
				((PJBelegePositionenReferenzItem) childEntity).Mandant = this.Mandant;
			}
		}
	}
}
