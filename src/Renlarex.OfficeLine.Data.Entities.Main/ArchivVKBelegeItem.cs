using System;
using System.Linq;
using System.Text;
using System.ComponentModel;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a single instance or record of the ArchivVKBelegeItem entity type.
	/// </summary>
	[Serializable()]
	public class ArchivVKBelegeItem : EntityItem
	{
		#region Field-ID constants
		
		/// <summary>
		/// Identifies the AenderungsNr field used by the entity type.
		/// </summary>
		public  const string AenderungsNrFieldID = "AenderungsNr";

		/// <summary>
		/// Identifies the BelID field used by the entity type.
		/// </summary>
		public  const string BelIDFieldID = "BelID";

		/// <summary>
		/// Identifies the Mandant field used by the entity type.
		/// </summary>
		public  const string MandantFieldID = "Mandant";

		/// <summary>
		/// Identifies the Aenderungsdatum field used by the entity type.
		/// </summary>
		public  const string AenderungsdatumFieldID = "Aenderungsdatum";

		/// <summary>
		/// Identifies the Belegkennzeichen field used by the entity type.
		/// </summary>
		public  const string BelegkennzeichenFieldID = "Belegkennzeichen";

		/// <summary>
		/// Identifies the Belegart field used by the entity type.
		/// </summary>
		public  const string BelegartFieldID = "Belegart";

		/// <summary>
		/// Identifies the Belegjahr field used by the entity type.
		/// </summary>
		public  const string BelegjahrFieldID = "Belegjahr";

		/// <summary>
		/// Identifies the Belegnummer field used by the entity type.
		/// </summary>
		public  const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// Identifies the Matchcode field used by the entity type.
		/// </summary>
		public  const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// Identifies the Periode field used by the entity type.
		/// </summary>
		public  const string PeriodeFieldID = "Periode";

		/// <summary>
		/// Identifies the Belegstatus field used by the entity type.
		/// </summary>
		public  const string BelegstatusFieldID = "Belegstatus";

		/// <summary>
		/// Identifies the Interessent field used by the entity type.
		/// </summary>
		public  const string InteressentFieldID = "Interessent";

		/// <summary>
		/// Identifies the A0AdressNr field used by the entity type.
		/// </summary>
		public  const string A0AdressNrFieldID = "A0AdressNr";

		/// <summary>
		/// Identifies the A0Empfaenger field used by the entity type.
		/// </summary>
		public  const string A0EmpfaengerFieldID = "A0Empfaenger";

		/// <summary>
		/// Identifies the A0Anrede field used by the entity type.
		/// </summary>
		public  const string A0AnredeFieldID = "A0Anrede";

		/// <summary>
		/// Identifies the A0Name1 field used by the entity type.
		/// </summary>
		public  const string A0Name1FieldID = "A0Name1";

		/// <summary>
		/// Identifies the A0Name2 field used by the entity type.
		/// </summary>
		public  const string A0Name2FieldID = "A0Name2";

		/// <summary>
		/// Identifies the A0Zusatz field used by the entity type.
		/// </summary>
		public  const string A0ZusatzFieldID = "A0Zusatz";

		/// <summary>
		/// Identifies the A0AnsprechpartnerID field used by the entity type.
		/// </summary>
		public  const string A0AnsprechpartnerIDFieldID = "A0AnsprechpartnerID";

		/// <summary>
		/// Identifies the A0Ansprechpartner field used by the entity type.
		/// </summary>
		public  const string A0AnsprechpartnerFieldID = "A0Ansprechpartner";

		/// <summary>
		/// Identifies the A0Einmalkunde field used by the entity type.
		/// </summary>
		public  const string A0EinmalkundeFieldID = "A0Einmalkunde";

		/// <summary>
		/// Identifies the A0EinmalkundeAdrNr field used by the entity type.
		/// </summary>
		public  const string A0EinmalkundeAdrNrFieldID = "A0EinmalkundeAdrNr";

		/// <summary>
		/// Identifies the A0Matchcode field used by the entity type.
		/// </summary>
		public  const string A0MatchcodeFieldID = "A0Matchcode";

		/// <summary>
		/// Identifies the A0Strasse field used by the entity type.
		/// </summary>
		public  const string A0StrasseFieldID = "A0Strasse";

		/// <summary>
		/// Identifies the A0Land field used by the entity type.
		/// </summary>
		public  const string A0LandFieldID = "A0Land";

		/// <summary>
		/// Identifies the A0PLZ field used by the entity type.
		/// </summary>
		public  const string A0PLZFieldID = "A0PLZ";

		/// <summary>
		/// Identifies the A0Ort field used by the entity type.
		/// </summary>
		public  const string A0OrtFieldID = "A0Ort";

		/// <summary>
		/// Identifies the A1AdressNr field used by the entity type.
		/// </summary>
		public  const string A1AdressNrFieldID = "A1AdressNr";

		/// <summary>
		/// Identifies the A1Anrede field used by the entity type.
		/// </summary>
		public  const string A1AnredeFieldID = "A1Anrede";

		/// <summary>
		/// Identifies the A1Name1 field used by the entity type.
		/// </summary>
		public  const string A1Name1FieldID = "A1Name1";

		/// <summary>
		/// Identifies the A1Name2 field used by the entity type.
		/// </summary>
		public  const string A1Name2FieldID = "A1Name2";

		/// <summary>
		/// Identifies the A1Zusatz field used by the entity type.
		/// </summary>
		public  const string A1ZusatzFieldID = "A1Zusatz";

		/// <summary>
		/// Identifies the A1AnsprechpartnerID field used by the entity type.
		/// </summary>
		public  const string A1AnsprechpartnerIDFieldID = "A1AnsprechpartnerID";

		/// <summary>
		/// Identifies the A1Ansprechpartner field used by the entity type.
		/// </summary>
		public  const string A1AnsprechpartnerFieldID = "A1Ansprechpartner";

		/// <summary>
		/// Identifies the A1Strasse field used by the entity type.
		/// </summary>
		public  const string A1StrasseFieldID = "A1Strasse";

		/// <summary>
		/// Identifies the A1Land field used by the entity type.
		/// </summary>
		public  const string A1LandFieldID = "A1Land";

		/// <summary>
		/// Identifies the A1PLZ field used by the entity type.
		/// </summary>
		public  const string A1PLZFieldID = "A1PLZ";

		/// <summary>
		/// Identifies the A1Ort field used by the entity type.
		/// </summary>
		public  const string A1OrtFieldID = "A1Ort";

		/// <summary>
		/// Identifies the Kundengruppe field used by the entity type.
		/// </summary>
		public  const string KundengruppeFieldID = "Kundengruppe";

		/// <summary>
		/// Identifies the Preiskennzeichen field used by the entity type.
		/// </summary>
		public  const string PreiskennzeichenFieldID = "Preiskennzeichen";

		/// <summary>
		/// Identifies the Rechnungsempfaenger field used by the entity type.
		/// </summary>
		public  const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";

		/// <summary>
		/// Identifies the RechnungAnsprechpartnerID field used by the entity type.
		/// </summary>
		public  const string RechnungAnsprechpartnerIDFieldID = "RechnungAnsprechpartnerID";

		/// <summary>
		/// Identifies the Lieferwoche field used by the entity type.
		/// </summary>
		public  const string LieferwocheFieldID = "Lieferwoche";

		/// <summary>
		/// Identifies the Liefertermin field used by the entity type.
		/// </summary>
		public  const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		/// Identifies the Tour field used by the entity type.
		/// </summary>
		public  const string TourFieldID = "Tour";

		/// <summary>
		/// Identifies the WKz field used by the entity type.
		/// </summary>
		public  const string WKzFieldID = "WKz";

		/// <summary>
		/// Identifies the WKzKursFw field used by the entity type.
		/// </summary>
		public  const string WKzKursFwFieldID = "WKzKursFw";

		/// <summary>
		/// Identifies the Belegdatum field used by the entity type.
		/// </summary>
		public  const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// Identifies the Bearbeiter field used by the entity type.
		/// </summary>
		public  const string BearbeiterFieldID = "Bearbeiter";

		/// <summary>
		/// Identifies the Versand field used by the entity type.
		/// </summary>
		public  const string VersandFieldID = "Versand";

		/// <summary>
		/// Identifies the Rabatt1 field used by the entity type.
		/// </summary>
		public  const string Rabatt1FieldID = "Rabatt1";

		/// <summary>
		/// Identifies the Rabattbetrag1 field used by the entity type.
		/// </summary>
		public  const string Rabattbetrag1FieldID = "Rabattbetrag1";

		/// <summary>
		/// Identifies the Rabattbasis1 field used by the entity type.
		/// </summary>
		public  const string Rabattbasis1FieldID = "Rabattbasis1";

		/// <summary>
		/// Identifies the RabattAbsolut1 field used by the entity type.
		/// </summary>
		public  const string RabattAbsolut1FieldID = "RabattAbsolut1";

		/// <summary>
		/// Identifies the Rabatttext1 field used by the entity type.
		/// </summary>
		public  const string Rabatttext1FieldID = "Rabatttext1";

		/// <summary>
		/// Identifies the Rabatt2 field used by the entity type.
		/// </summary>
		public  const string Rabatt2FieldID = "Rabatt2";

		/// <summary>
		/// Identifies the Rabattbetrag2 field used by the entity type.
		/// </summary>
		public  const string Rabattbetrag2FieldID = "Rabattbetrag2";

		/// <summary>
		/// Identifies the Rabattbasis2 field used by the entity type.
		/// </summary>
		public  const string Rabattbasis2FieldID = "Rabattbasis2";

		/// <summary>
		/// Identifies the RabattAbsolut2 field used by the entity type.
		/// </summary>
		public  const string RabattAbsolut2FieldID = "RabattAbsolut2";

		/// <summary>
		/// Identifies the Rabatttext2 field used by the entity type.
		/// </summary>
		public  const string Rabatttext2FieldID = "Rabatttext2";

		/// <summary>
		/// Identifies the Rabatt3 field used by the entity type.
		/// </summary>
		public  const string Rabatt3FieldID = "Rabatt3";

		/// <summary>
		/// Identifies the Rabattbetrag3 field used by the entity type.
		/// </summary>
		public  const string Rabattbetrag3FieldID = "Rabattbetrag3";

		/// <summary>
		/// Identifies the Rabattbasis3 field used by the entity type.
		/// </summary>
		public  const string Rabattbasis3FieldID = "Rabattbasis3";

		/// <summary>
		/// Identifies the RabattAbsolut3 field used by the entity type.
		/// </summary>
		public  const string RabattAbsolut3FieldID = "RabattAbsolut3";

		/// <summary>
		/// Identifies the Rabatttext3 field used by the entity type.
		/// </summary>
		public  const string Rabatttext3FieldID = "Rabatttext3";

		/// <summary>
		/// Identifies the Kopftext field used by the entity type.
		/// </summary>
		public  const string KopftextFieldID = "Kopftext";

		/// <summary>
		/// Identifies the KopftextHTML field used by the entity type.
		/// </summary>
		public  const string KopftextHTMLFieldID = "KopftextHTML";

		/// <summary>
		/// Identifies the KopftextRTF field used by the entity type.
		/// </summary>
		public  const string KopftextRTFFieldID = "KopftextRTF";

		/// <summary>
		/// Identifies the Fusstext field used by the entity type.
		/// </summary>
		public  const string FusstextFieldID = "Fusstext";

		/// <summary>
		/// Identifies the FusstextHTML field used by the entity type.
		/// </summary>
		public  const string FusstextHTMLFieldID = "FusstextHTML";

		/// <summary>
		/// Identifies the FusstextRTF field used by the entity type.
		/// </summary>
		public  const string FusstextRTFFieldID = "FusstextRTF";

		/// <summary>
		/// Identifies the Vertreter field used by the entity type.
		/// </summary>
		public  const string VertreterFieldID = "Vertreter";

		/// <summary>
		/// Identifies the Provisionsfaehig field used by the entity type.
		/// </summary>
		public  const string ProvisionsfaehigFieldID = "Provisionsfaehig";

		/// <summary>
		/// Identifies the Provision field used by the entity type.
		/// </summary>
		public  const string ProvisionFieldID = "Provision";

		/// <summary>
		/// Identifies the Provisionssatz field used by the entity type.
		/// </summary>
		public  const string ProvisionssatzFieldID = "Provisionssatz";

		/// <summary>
		/// Identifies the ProvisionUmsatzbezogen field used by the entity type.
		/// </summary>
		public  const string ProvisionUmsatzbezogenFieldID = "ProvisionUmsatzbezogen";

		/// <summary>
		/// Identifies the Provisionsgruppe field used by the entity type.
		/// </summary>
		public  const string ProvisionsgruppeFieldID = "Provisionsgruppe";

		/// <summary>
		/// Identifies the Kostenstelle field used by the entity type.
		/// </summary>
		public  const string KostenstelleFieldID = "Kostenstelle";

		/// <summary>
		/// Identifies the Kostentraeger field used by the entity type.
		/// </summary>
		public  const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		/// Identifies the Rechnungskreis field used by the entity type.
		/// </summary>
		public  const string RechnungskreisFieldID = "Rechnungskreis";

		/// <summary>
		/// Identifies the Formularvariante field used by the entity type.
		/// </summary>
		public  const string FormularvarianteFieldID = "Formularvariante";

		/// <summary>
		/// Identifies the Sprache field used by the entity type.
		/// </summary>
		public  const string SpracheFieldID = "Sprache";

		/// <summary>
		/// Identifies the Erloescode field used by the entity type.
		/// </summary>
		public  const string ErloescodeFieldID = "Erloescode";

		/// <summary>
		/// Identifies the Auswertungskennzeichen field used by the entity type.
		/// </summary>
		public  const string AuswertungskennzeichenFieldID = "Auswertungskennzeichen";

		/// <summary>
		/// Identifies the Gueltigkeitsdauer field used by the entity type.
		/// </summary>
		public  const string GueltigkeitsdauerFieldID = "Gueltigkeitsdauer";

		/// <summary>
		/// Identifies the ReferenzBelID field used by the entity type.
		/// </summary>
		public  const string ReferenzBelIDFieldID = "ReferenzBelID";

		/// <summary>
		/// Identifies the ReferenzSteuerPeriode field used by the entity type.
		/// </summary>
		public  const string ReferenzSteuerPeriodeFieldID = "ReferenzSteuerPeriode";

		/// <summary>
		/// Identifies the Referenznummer field used by the entity type.
		/// </summary>
		public  const string ReferenznummerFieldID = "Referenznummer";

		/// <summary>
		/// Identifies the Referenzzeichen field used by the entity type.
		/// </summary>
		public  const string ReferenzzeichenFieldID = "Referenzzeichen";

		/// <summary>
		/// Identifies the ZWInternEW field used by the entity type.
		/// </summary>
		public  const string ZWInternEWFieldID = "ZWInternEW";

		/// <summary>
		/// Identifies the Zwischensumme field used by the entity type.
		/// </summary>
		public  const string ZwischensummeFieldID = "Zwischensumme";

		/// <summary>
		/// Identifies the Nettobetrag field used by the entity type.
		/// </summary>
		public  const string NettobetragFieldID = "Nettobetrag";

		/// <summary>
		/// Identifies the NettobetragEW field used by the entity type.
		/// </summary>
		public  const string NettobetragEWFieldID = "NettobetragEW";

		/// <summary>
		/// Identifies the Steuerbetrag field used by the entity type.
		/// </summary>
		public  const string SteuerbetragFieldID = "Steuerbetrag";

		/// <summary>
		/// Identifies the Bruttobetrag field used by the entity type.
		/// </summary>
		public  const string BruttobetragFieldID = "Bruttobetrag";

		/// <summary>
		/// Identifies the BruttobetragEW field used by the entity type.
		/// </summary>
		public  const string BruttobetragEWFieldID = "BruttobetragEW";

		/// <summary>
		/// Identifies the Gewicht field used by the entity type.
		/// </summary>
		public  const string GewichtFieldID = "Gewicht";

		/// <summary>
		/// Identifies the Besteuerung field used by the entity type.
		/// </summary>
		public  const string BesteuerungFieldID = "Besteuerung";

		/// <summary>
		/// Identifies the EULand field used by the entity type.
		/// </summary>
		public  const string EULandFieldID = "EULand";

		/// <summary>
		/// Identifies the EUUStID field used by the entity type.
		/// </summary>
		public  const string EUUStIDFieldID = "EUUStID";

		/// <summary>
		/// Identifies the A1Besteuerung field used by the entity type.
		/// </summary>
		public  const string A1BesteuerungFieldID = "A1Besteuerung";

		/// <summary>
		/// Identifies the LagerJobID field used by the entity type.
		/// </summary>
		public  const string LagerJobIDFieldID = "LagerJobID";

		/// <summary>
		/// Identifies the Druckprozess field used by the entity type.
		/// </summary>
		public  const string DruckprozessFieldID = "Druckprozess";

		/// <summary>
		/// Identifies the Memo field used by the entity type.
		/// </summary>
		public  const string MemoFieldID = "Memo";

		/// <summary>
		/// Identifies the FibuTan field used by the entity type.
		/// </summary>
		public  const string FibuTanFieldID = "FibuTan";

		/// <summary>
		/// Identifies the Journal field used by the entity type.
		/// </summary>
		public  const string JournalFieldID = "Journal";

		/// <summary>
		/// Identifies the Status field used by the entity type.
		/// </summary>
		public  const string StatusFieldID = "Status";

		/// <summary>
		/// Identifies the StatusBearbeiter field used by the entity type.
		/// </summary>
		public  const string StatusBearbeiterFieldID = "StatusBearbeiter";

		/// <summary>
		/// Identifies the StatusDatum field used by the entity type.
		/// </summary>
		public  const string StatusDatumFieldID = "StatusDatum";

		/// <summary>
		/// Identifies the StatusSperre field used by the entity type.
		/// </summary>
		public  const string StatusSperreFieldID = "StatusSperre";

		/// <summary>
		/// Identifies the StatusStatistik field used by the entity type.
		/// </summary>
		public  const string StatusStatistikFieldID = "StatusStatistik";

		/// <summary>
		/// Identifies the StatusStatistiklauf field used by the entity type.
		/// </summary>
		public  const string StatusStatistiklaufFieldID = "StatusStatistiklauf";

		/// <summary>
		/// Identifies the SammelrechnungSperre field used by the entity type.
		/// </summary>
		public  const string SammelrechnungSperreFieldID = "SammelrechnungSperre";

		/// <summary>
		/// Identifies the Lieferbedingung field used by the entity type.
		/// </summary>
		public  const string LieferbedingungFieldID = "Lieferbedingung";

		/// <summary>
		/// Identifies the Verkehrszweig field used by the entity type.
		/// </summary>
		public  const string VerkehrszweigFieldID = "Verkehrszweig";

		/// <summary>
		/// Identifies the Geschaeftsart field used by the entity type.
		/// </summary>
		public  const string GeschaeftsartFieldID = "Geschaeftsart";

		/// <summary>
		/// Identifies the FibuTanWE field used by the entity type.
		/// </summary>
		public  const string FibuTanWEFieldID = "FibuTanWE";

		/// <summary>
		/// Identifies the FibuTanWB field used by the entity type.
		/// </summary>
		public  const string FibuTanWBFieldID = "FibuTanWB";

		/// <summary>
		/// Identifies the Zession field used by the entity type.
		/// </summary>
		public  const string ZessionFieldID = "Zession";

		/// <summary>
		/// Identifies the ZessionDatum field used by the entity type.
		/// </summary>
		public  const string ZessionDatumFieldID = "ZessionDatum";

		/// <summary>
		/// Identifies the Zessionar field used by the entity type.
		/// </summary>
		public  const string ZessionarFieldID = "Zessionar";

		/// <summary>
		/// Identifies the BelegHerkunft field used by the entity type.
		/// </summary>
		public  const string BelegHerkunftFieldID = "BelegHerkunft";

		/// <summary>
		/// Identifies the FibuTanVAR field used by the entity type.
		/// </summary>
		public  const string FibuTanVARFieldID = "FibuTanVAR";

		/// <summary>
		/// Identifies the FibuTanVAR2 field used by the entity type.
		/// </summary>
		public  const string FibuTanVAR2FieldID = "FibuTanVAR2";

		/// <summary>
		/// Identifies the ProjektinfoBis field used by the entity type.
		/// </summary>
		public  const string ProjektinfoBisFieldID = "ProjektinfoBis";

		/// <summary>
		/// Identifies the ZwischensummeOhneAZ field used by the entity type.
		/// </summary>
		public  const string ZwischensummeOhneAZFieldID = "ZwischensummeOhneAZ";

		/// <summary>
		/// Identifies the SaveStatus field used by the entity type.
		/// </summary>
		public  const string SaveStatusFieldID = "SaveStatus";

		/// <summary>
		/// Identifies the AngKalkId field used by the entity type.
		/// </summary>
		public  const string AngKalkIdFieldID = "AngKalkId";

		/// <summary>
		/// Identifies the PKonfigID field used by the entity type.
		/// </summary>
		public  const string PKonfigIDFieldID = "PKonfigID";

		/// <summary>
		/// Identifies the Kommissionierungsfreigabe field used by the entity type.
		/// </summary>
		public  const string KommissionierungsfreigabeFieldID = "Kommissionierungsfreigabe";

		/// <summary>
		/// Identifies the A2Anrede field used by the entity type.
		/// </summary>
		public  const string A2AnredeFieldID = "A2Anrede";

		/// <summary>
		/// Identifies the A2Name1 field used by the entity type.
		/// </summary>
		public  const string A2Name1FieldID = "A2Name1";

		/// <summary>
		/// Identifies the A2Name2 field used by the entity type.
		/// </summary>
		public  const string A2Name2FieldID = "A2Name2";

		/// <summary>
		/// Identifies the A2Zusatz field used by the entity type.
		/// </summary>
		public  const string A2ZusatzFieldID = "A2Zusatz";

		/// <summary>
		/// Identifies the A2Strasse field used by the entity type.
		/// </summary>
		public  const string A2StrasseFieldID = "A2Strasse";

		/// <summary>
		/// Identifies the A2Land field used by the entity type.
		/// </summary>
		public  const string A2LandFieldID = "A2Land";

		/// <summary>
		/// Identifies the A2PLZ field used by the entity type.
		/// </summary>
		public  const string A2PLZFieldID = "A2PLZ";

		/// <summary>
		/// Identifies the A2Ort field used by the entity type.
		/// </summary>
		public  const string A2OrtFieldID = "A2Ort";

		/// <summary>
		/// Identifies the A2Ansprechpartner field used by the entity type.
		/// </summary>
		public  const string A2AnsprechpartnerFieldID = "A2Ansprechpartner";

		/// <summary>
		/// Identifies the Werkschluessel field used by the entity type.
		/// </summary>
		public  const string WerkschluesselFieldID = "Werkschluessel";

		/// <summary>
		/// Identifies the Abladestelle field used by the entity type.
		/// </summary>
		public  const string AbladestelleFieldID = "Abladestelle";

		/// <summary>
		/// Identifies the RecalcBrutto field used by the entity type.
		/// </summary>
		public  const string RecalcBruttoFieldID = "RecalcBrutto";

		/// <summary>
		/// Identifies the XMLExport field used by the entity type.
		/// </summary>
		public  const string XMLExportFieldID = "XMLExport";

		/// <summary>
		/// Identifies the XMLIstExportiert field used by the entity type.
		/// </summary>
		public  const string XMLIstExportiertFieldID = "XMLIstExportiert";

		/// <summary>
		/// Identifies the Bestellreferenz field used by the entity type.
		/// </summary>
		public  const string BestellreferenzFieldID = "Bestellreferenz";

		/// <summary>
		/// Identifies the Lieferinfo field used by the entity type.
		/// </summary>
		public  const string LieferinfoFieldID = "Lieferinfo";

		/// <summary>
		/// Identifies the DruckLieferinfoLieferadressen field used by the entity type.
		/// </summary>
		public  const string DruckLieferinfoLieferadressenFieldID = "DruckLieferinfoLieferadressen";

		/// <summary>
		/// Identifies the VerkaufschanceID field used by the entity type.
		/// </summary>
		public  const string VerkaufschanceIDFieldID = "VerkaufschanceID";

		/// <summary>
		/// Identifies the Verkaufschance field used by the entity type.
		/// </summary>
		public  const string VerkaufschanceFieldID = "Verkaufschance";

		/// <summary>
		/// Identifies the VerkaufschanceInSumme field used by the entity type.
		/// </summary>
		public  const string VerkaufschanceInSummeFieldID = "VerkaufschanceInSumme";

		/// <summary>
		/// Identifies the SepaLsMandatVersionId field used by the entity type.
		/// </summary>
		public  const string SepaLsMandatVersionIdFieldID = "SepaLsMandatVersionId";

		/// <summary>
		/// Identifies the WSBestellNr field used by the entity type.
		/// </summary>
		public  const string WSBestellNrFieldID = "WSBestellNr";

		/// <summary>
		/// Identifies the WSBestellNrProduktportal field used by the entity type.
		/// </summary>
		public  const string WSBestellNrProduktportalFieldID = "WSBestellNrProduktportal";

		/// <summary>
		/// Identifies the WSProduktportal field used by the entity type.
		/// </summary>
		public  const string WSProduktportalFieldID = "WSProduktportal";

		/// <summary>
		/// Identifies the WSKdNr field used by the entity type.
		/// </summary>
		public  const string WSKdNrFieldID = "WSKdNr";

		/// <summary>
		/// Identifies the WSEmail field used by the entity type.
		/// </summary>
		public  const string WSEmailFieldID = "WSEmail";

		/// <summary>
		/// Identifies the WSNettobetrag field used by the entity type.
		/// </summary>
		public  const string WSNettobetragFieldID = "WSNettobetrag";

		/// <summary>
		/// Identifies the WSBruttobetrag field used by the entity type.
		/// </summary>
		public  const string WSBruttobetragFieldID = "WSBruttobetrag";

		/// <summary>
		/// Identifies the VorID field used by the entity type.
		/// </summary>
		public  const string VorIDFieldID = "VorID";

		/// <summary>
		/// Identifies the Steuertext field used by the entity type.
		/// </summary>
		public  const string SteuertextFieldID = "Steuertext";

		/// <summary>
		/// Identifies the IstSammelbeleg field used by the entity type.
		/// </summary>
		public  const string IstSammelbelegFieldID = "IstSammelbeleg";

		/// <summary>
		/// Identifies the BruttobetragNichtSkontierfaehig field used by the entity type.
		/// </summary>
		public  const string BruttobetragNichtSkontierfaehigFieldID = "BruttobetragNichtSkontierfaehig";

		/// <summary>
		/// Identifies the FibuTanVAR3 field used by the entity type.
		/// </summary>
		public  const string FibuTanVAR3FieldID = "FibuTanVAR3";

		/// <summary>
		/// Identifies the Timestamp field used by the entity type.
		/// </summary>
		public  const string TimestampFieldID = "Timestamp";

		#endregion
		#region Constructors (3)

		/// <summary>
		/// Initializes a new item of the ArchivVKBelegeItem type.
		/// </summary>
		public ArchivVKBelegeItem()
		{
		}

		/// <summary>
		/// Initializes a new item of the ArchivVKBelegeItem type.
		/// </summary>
		public ArchivVKBelegeItem(int aenderungsNr, int belID, short mandant)
		{
			// These three values form the record key used by Fetch and Delete. Every one must be
			// set for the item to address a single archived row.
			this.AenderungsNr = aenderungsNr;
			this.BelID = belID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Copy constructor.
		/// </summary>
		public ArchivVKBelegeItem(ArchivVKBelegeItem source)
		{
			// The copy constructor hands all field values to the base class Clone instead of
			// copying each property one by one, so new columns need no change here.
			base.Clone( source );
		}
		
		#endregion
		#region Properties

		/// <summary>
		/// Id of the Änderungsart in which the last modification to this beleg occured
		/// </summary>
		public int AenderungsNr { get { return base.GetInt32( AenderungsNrFieldID ); } set { base[ AenderungsNrFieldID ] = value; } }

		/// <summary>
		/// Unique id of a beleg used to identify its saved documents and entries in VKB-files
		/// </summary>
		public int BelID { get { return base.GetInt32( BelIDFieldID ); } set { base[ BelIDFieldID ] = value; } }

		/// <summary>
		/// Númber of the mandant to whom the beleg belongs
		/// </summary>
		public short Mandant { get { return base.GetInt16( MandantFieldID ); } set { base[ MandantFieldID ] = value; } }

		/// <summary>
		/// Date of last modification to this beleg
		/// </summary>
		public DateTime? Aenderungsdatum { get { return base.GetNullableDateTime( AenderungsdatumFieldID ); } set { base[ AenderungsdatumFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Aenderungsdatum field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime AenderungsdatumValue
		{
			get
			{
				// The Value accessors read through the non-nullable getter, so a missing date
				// comes back as the base default and not as null. Check Aenderungsdatum when null
				// matters.
				return base.GetDateTime( AenderungsdatumFieldID );
			}
		}

		/// <summary>
		/// General type of beleg, see legend „Belegkennzeichen“ ≤tt≥7.0.0.0≤/tt≥
		/// </summary>
		public String Belegkennzeichen { get { return base.GetNullableString( BelegkennzeichenFieldID ); } set { base[ BelegkennzeichenFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegkennzeichen field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String BelegkennzeichenValue
		{
			get
			{
				// Non-nullable read. An empty column yields the base string default here, while
				// the Belegkennzeichen property returns null.
				return base.GetString( BelegkennzeichenFieldID );
			}
		}

		/// <summary>
		/// Beleg type, see legend Belegkennzeichen ≤tt≥7.0.0.0≤/tt≥
		/// </summary>
		public String Belegart { get { return base.GetNullableString( BelegartFieldID ); } set { base[ BelegartFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegart field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String BelegartValue
		{
			get
			{
				return base.GetString( BelegartFieldID );
			}
		}

		/// <summary>
		/// The nullable property returns null for a missing value, while BelegjahrValue below
		/// returns the base class default instead. Use the nullable form wherever null has to stay
		/// distinct from zero.
		/// </summary>
		public Int16? Belegjahr { get { return base.GetNullableInt16( BelegjahrFieldID ); } set { base[ BelegjahrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegjahr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 BelegjahrValue
		{
			get
			{
				return base.GetInt16( BelegjahrFieldID );
			}
		}

		/// <summary>
		/// Nullable form of the document number. BelegnummerValue gives the base default when the
		/// column holds no value.
		/// </summary>
		public Int32? Belegnummer { get { return base.GetNullableInt32( BelegnummerFieldID ); } set { base[ BelegnummerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegnummer field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 BelegnummerValue
		{
			get
			{
				return base.GetInt32( BelegnummerFieldID );
			}
		}

		/// <summary>
		/// Matchcode
		/// </summary>
		public String Matchcode { get { return base.GetNullableString( MatchcodeFieldID ); } set { base[ MatchcodeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Matchcode field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String MatchcodeValue
		{
			get
			{
				return base.GetString( MatchcodeFieldID );
			}
		}

		/// <summary>
		/// Nullable period. PeriodeValue falls back to the base default when the column holds no
		/// value.
		/// </summary>
		public Int32? Periode { get { return base.GetNullableInt32( PeriodeFieldID ); } set { base[ PeriodeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Periode field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 PeriodeValue
		{
			get
			{
				return base.GetInt32( PeriodeFieldID );
			}
		}

		/// <summary>
		/// Statis of beleg, see legendBelegstatus ≤tt≥7.0.0.0≤/tt≥
		/// </summary>
		public Int16? Belegstatus { get { return base.GetNullableInt16( BelegstatusFieldID ); } set { base[ BelegstatusFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegstatus field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 BelegstatusValue
		{
			get
			{
				// Status codes read through this accessor lose the difference between null and the
				// default value.
				return base.GetInt16( BelegstatusFieldID );
			}
		}

		/// <summary>
		/// If this flag is true, the customer of this beleg is handled as „Interessent“ in several functions
		/// </summary>
		public Boolean Interessent { get { return Convert.ToBoolean( base.GetInt16( InteressentFieldID ) ); } set { if ( value ) { base[ InteressentFieldID ] = Convert.ToInt16( -1 ); } else { base[ InteressentFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// The id of the unique company
		/// </summary>
		public Int32? A0AdressNr { get { return base.GetNullableInt32( A0AdressNrFieldID ); } set { base[ A0AdressNrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0AdressNr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 A0AdressNrValue
		{
			get
			{
				return base.GetInt32( A0AdressNrFieldID );
			}
		}

		/// <summary>
		/// Salutation text for addressee
		/// </summary>
		public String A0Empfaenger { get { return base.GetNullableString( A0EmpfaengerFieldID ); } set { base[ A0EmpfaengerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Empfaenger field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0EmpfaengerValue
		{
			get
			{
				return base.GetString( A0EmpfaengerFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Salutation in addressfield (\[Umschlag])
		/// </summary>
		public String A0Anrede { get { return base.GetNullableString( A0AnredeFieldID ); } set { base[ A0AnredeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Anrede field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0AnredeValue
		{
			get
			{
				return base.GetString( A0AnredeFieldID );
			}
		}

		/// <summary>
		/// Name1 of addressee/receiver
		/// </summary>
		public String A0Name1 { get { return base.GetNullableString( A0Name1FieldID ); } set { base[ A0Name1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Name1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0Name1Value
		{
			get
			{
				return base.GetString( A0Name1FieldID );
			}
		}

		/// <summary>
		/// Name2 of addressee/receiver
		/// </summary>
		public String A0Name2 { get { return base.GetNullableString( A0Name2FieldID ); } set { base[ A0Name2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Name2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0Name2Value
		{
			get
			{
				return base.GetString( A0Name2FieldID );
			}
		}

		/// <summary>
		/// Zusatzfield of addressee/receiver
		/// </summary>
		public String A0Zusatz { get { return base.GetNullableString( A0ZusatzFieldID ); } set { base[ A0ZusatzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Zusatz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0ZusatzValue
		{
			get
			{
				return base.GetString( A0ZusatzFieldID );
			}
		}

		/// <summary>
		/// Default contact of the addressee/receiver
		/// </summary>
		public Int32? A0AnsprechpartnerID { get { return base.GetNullableInt32( A0AnsprechpartnerIDFieldID ); } set { base[ A0AnsprechpartnerIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0AnsprechpartnerID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 A0AnsprechpartnerIDValue
		{
			get
			{
				return base.GetInt32( A0AnsprechpartnerIDFieldID );
			}
		}

		/// <summary>
		/// Salutation addressee/receiver (\[Ansprechpartner])
		/// </summary>
		public String A0Ansprechpartner { get { return base.GetNullableString( A0AnsprechpartnerFieldID ); } set { base[ A0AnsprechpartnerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Ansprechpartner field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0AnsprechpartnerValue
		{
			get
			{
				return base.GetString( A0AnsprechpartnerFieldID );
			}
		}

		/// <summary>
		/// Flag columns are stored as Int16. True is written as -1 and false as 0. Reading goes
		/// through Convert.ToBoolean, so any non-zero stored value, such as 1, also reads as true.
		/// </summary>
		public Boolean A0Einmalkunde { get { return Convert.ToBoolean( base.GetInt16( A0EinmalkundeFieldID ) ); } set { if ( value ) { base[ A0EinmalkundeFieldID ] = Convert.ToInt16( -1 ); } else { base[ A0EinmalkundeFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Nullable address number for Einmalkunde. The Value form below collapses null to the base
		/// default.
		/// </summary>
		public Int32? A0EinmalkundeAdrNr { get { return base.GetNullableInt32( A0EinmalkundeAdrNrFieldID ); } set { base[ A0EinmalkundeAdrNrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0EinmalkundeAdrNr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 A0EinmalkundeAdrNrValue
		{
			get
			{
				return base.GetInt32( A0EinmalkundeAdrNrFieldID );
			}
		}

		/// <summary>
		/// Matchcode of debitor
		/// </summary>
		public String A0Matchcode { get { return base.GetNullableString( A0MatchcodeFieldID ); } set { base[ A0MatchcodeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Matchcode field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0MatchcodeValue
		{
			get
			{
				return base.GetString( A0MatchcodeFieldID );
			}
		}

		/// <summary>
		/// Street of debitor
		/// </summary>
		public String A0Strasse { get { return base.GetNullableString( A0StrasseFieldID ); } set { base[ A0StrasseFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Strasse field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0StrasseValue
		{
			get
			{
				return base.GetString( A0StrasseFieldID );
			}
		}

		/// <summary>
		/// Country of debitor (ISO-3166)
		/// </summary>
		public String A0Land { get { return base.GetNullableString( A0LandFieldID ); } set { base[ A0LandFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Land field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0LandValue
		{
			get
			{
				return base.GetString( A0LandFieldID );
			}
		}

		/// <summary>
		/// Zipcode of debitor
		/// </summary>
		public String A0PLZ { get { return base.GetNullableString( A0PLZFieldID ); } set { base[ A0PLZFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0PLZ field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0PLZValue
		{
			get
			{
				return base.GetString( A0PLZFieldID );
			}
		}

		/// <summary>
		/// City of debitor
		/// </summary>
		public String A0Ort { get { return base.GetNullableString( A0OrtFieldID ); } set { base[ A0OrtFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A0Ort field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A0OrtValue
		{
			get
			{
				return base.GetString( A0OrtFieldID );
			}
		}

		/// <summary>
		/// AdressNr of initial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public Int32? A1AdressNr { get { return base.GetNullableInt32( A1AdressNrFieldID ); } set { base[ A1AdressNrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1AdressNr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 A1AdressNrValue
		{
			get
			{
				return base.GetInt32( A1AdressNrFieldID );
			}
		}

		/// <summary>
		/// Salutation of intial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Anrede { get { return base.GetNullableString( A1AnredeFieldID ); } set { base[ A1AnredeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Anrede field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1AnredeValue
		{
			get
			{
				return base.GetString( A1AnredeFieldID );
			}
		}

		/// <summary>
		/// Name1 of intial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Name1 { get { return base.GetNullableString( A1Name1FieldID ); } set { base[ A1Name1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Name1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1Name1Value
		{
			get
			{
				return base.GetString( A1Name1FieldID );
			}
		}

		/// <summary>
		/// Name 2 of intial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Name2 { get { return base.GetNullableString( A1Name2FieldID ); } set { base[ A1Name2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Name2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1Name2Value
		{
			get
			{
				return base.GetString( A1Name2FieldID );
			}
		}

		/// <summary>
		/// Zusatz of intial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Zusatz { get { return base.GetNullableString( A1ZusatzFieldID ); } set { base[ A1ZusatzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Zusatz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1ZusatzValue
		{
			get
			{
				return base.GetString( A1ZusatzFieldID );
			}
		}

		/// <summary>
		/// Contact of initial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public Int32? A1AnsprechpartnerID { get { return base.GetNullableInt32( A1AnsprechpartnerIDFieldID ); } set { base[ A1AnsprechpartnerIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1AnsprechpartnerID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 A1AnsprechpartnerIDValue
		{
			get
			{
				return base.GetInt32( A1AnsprechpartnerIDFieldID );
			}
		}

		/// <summary>
		/// Salutation of initial default contact in case this beleg is registered to a different debitor for any special reason
		/// </summary>
		public String A1Ansprechpartner { get { return base.GetNullableString( A1AnsprechpartnerFieldID ); } set { base[ A1AnsprechpartnerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Ansprechpartner field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1AnsprechpartnerValue
		{
			get
			{
				return base.GetString( A1AnsprechpartnerFieldID );
			}
		}

		/// <summary>
		/// Street of initial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Strasse { get { return base.GetNullableString( A1StrasseFieldID ); } set { base[ A1StrasseFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Strasse field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1StrasseValue
		{
			get
			{
				return base.GetString( A1StrasseFieldID );
			}
		}

		/// <summary>
		/// Country of initial debitor in case this beleg is registered to a different one for any special reason (ISO-3166)
		/// </summary>
		public String A1Land { get { return base.GetNullableString( A1LandFieldID ); } set { base[ A1LandFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Land field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1LandValue
		{
			get
			{
				return base.GetString( A1LandFieldID );
			}
		}

		/// <summary>
		/// Zipcode of initial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1PLZ { get { return base.GetNullableString( A1PLZFieldID ); } set { base[ A1PLZFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1PLZ field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1PLZValue
		{
			get
			{
				return base.GetString( A1PLZFieldID );
			}
		}

		/// <summary>
		/// City of initial debitor in case this beleg is registered to a different one for any special reason
		/// </summary>
		public String A1Ort { get { return base.GetNullableString( A1OrtFieldID ); } set { base[ A1OrtFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A1Ort field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A1OrtValue
		{
			get
			{
				return base.GetString( A1OrtFieldID );
			}
		}

		/// <summary>
		/// Customer category assigned to debitor at the time of beleg creation
		/// </summary>
		public String Kundengruppe { get { return base.GetNullableString( KundengruppeFieldID ); } set { base[ KundengruppeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Kundengruppe field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KundengruppeValue
		{
			get
			{
				return base.GetString( KundengruppeFieldID );
			}
		}

		/// <summary>
		/// Indicator for controling article pricing. (value true will use sales prices from debitor as basic, possibly reduced by crc value)
		/// </summary>
		public Boolean Preiskennzeichen { get { return Convert.ToBoolean( base.GetInt16( PreiskennzeichenFieldID ) ); } set { if ( value ) { base[ PreiskennzeichenFieldID ] = Convert.ToInt16( -1 ); } else { base[ PreiskennzeichenFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Salutation of invoice-/payment-receiver, if other than orderer/debitor
		/// </summary>
		public String Rechnungsempfaenger { get { return base.GetNullableString( RechnungsempfaengerFieldID ); } set { base[ RechnungsempfaengerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rechnungsempfaenger field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String RechnungsempfaengerValue
		{
			get
			{
				return base.GetString( RechnungsempfaengerFieldID );
			}
		}

		/// <summary>
		/// Default contact of invoice-/payment-receiver, if other than orderer/debitor
		/// </summary>
		public Int32? RechnungAnsprechpartnerID { get { return base.GetNullableInt32( RechnungAnsprechpartnerIDFieldID ); } set { base[ RechnungAnsprechpartnerIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the RechnungAnsprechpartnerID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 RechnungAnsprechpartnerIDValue
		{
			get
			{
				return base.GetInt32( RechnungAnsprechpartnerIDFieldID );
			}
		}

		/// <summary>
		/// Requested delivery week
		/// </summary>
		public Int32? Lieferwoche { get { return base.GetNullableInt32( LieferwocheFieldID ); } set { base[ LieferwocheFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Lieferwoche field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 LieferwocheValue
		{
			get
			{
				return base.GetInt32( LieferwocheFieldID );
			}
		}

		/// <summary>
		/// Requested delivery date
		/// </summary>
		public DateTime? Liefertermin { get { return base.GetNullableDateTime( LieferterminFieldID ); } set { base[ LieferterminFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Liefertermin field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime LieferterminValue
		{
			get
			{
				return base.GetDateTime( LieferterminFieldID );
			}
		}

		/// <summary>
		/// Tour of debitor at the time of beleg creation
		/// </summary>
		public String Tour { get { return base.GetNullableString( TourFieldID ); } set { base[ TourFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Tour field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String TourValue
		{
			get
			{
				return base.GetString( TourFieldID );
			}
		}

		/// <summary>
		/// Currency of beleg (ISO 4217)
		/// </summary>
		public String WKz { get { return base.GetNullableString( WKzFieldID ); } set { base[ WKzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WKz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WKzValue
		{
			get
			{
				return base.GetString( WKzFieldID );
			}
		}

		/// <summary>
		/// Exchangerate of currency in this beleg (referred to HW)
		/// </summary>
		public Double? WKzKursFw { get { return base.GetNullableDouble( WKzKursFwFieldID ); } set { base[ WKzKursFwFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WKzKursFw field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Double WKzKursFwValue
		{
			get
			{
				// A missing exchange rate reads as the base default here, so callers that divide
				// by this rate should check WKzKursFw for null first.
				return base.GetDouble( WKzKursFwFieldID );
			}
		}

		/// <summary>
		/// Beleg date. Determines which periode this beleg will be used in, relevant for statistic calculations
		/// </summary>
		public DateTime? Belegdatum { get { return base.GetNullableDateTime( BelegdatumFieldID ); } set { base[ BelegdatumFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Belegdatum field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime BelegdatumValue
		{
			get
			{
				return base.GetDateTime( BelegdatumFieldID );
			}
		}

		/// <summary>
		/// Active operator name of this beleg
		/// </summary>
		public String Bearbeiter { get { return base.GetNullableString( BearbeiterFieldID ); } set { base[ BearbeiterFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Bearbeiter field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String BearbeiterValue
		{
			get
			{
				return base.GetString( BearbeiterFieldID );
			}
		}

		/// <summary>
		/// Shipping method
		/// </summary>
		public String Versand { get { return base.GetNullableString( VersandFieldID ); } set { base[ VersandFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Versand field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String VersandValue
		{
			get
			{
				return base.GetString( VersandFieldID );
			}
		}

		/// <summary>
		/// Discount
		/// </summary>
		public Decimal? Rabatt1 { get { return base.GetNullableDecimal( Rabatt1FieldID ); } set { base[ Rabatt1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatt1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabatt1Value
		{
			get
			{
				return base.GetDecimal( Rabatt1FieldID );
			}
		}

		/// <summary>
		/// Absolute value of discount 1. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbetrag1 { get { return base.GetNullableDecimal( Rabattbetrag1FieldID ); } set { base[ Rabattbetrag1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbetrag1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbetrag1Value
		{
			get
			{
				return base.GetDecimal( Rabattbetrag1FieldID );
			}
		}

		/// <summary>
		/// This value is controlled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbasis1 { get { return base.GetNullableDecimal( Rabattbasis1FieldID ); } set { base[ Rabattbasis1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbasis1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbasis1Value
		{
			get
			{
				return base.GetDecimal( Rabattbasis1FieldID );
			}
		}

		/// <summary>
		/// Indicator decides if this discount is a net-value or positionvalue. Only net-values may be used for a proper statistic calculation.
		/// </summary>
		public Boolean RabattAbsolut1 { get { return Convert.ToBoolean( base.GetInt16( RabattAbsolut1FieldID ) ); } set { if ( value ) { base[ RabattAbsolut1FieldID ] = Convert.ToInt16( -1 ); } else { base[ RabattAbsolut1FieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Discounttext for document. Not necessarily used or filled out by user. If empty, the system prints a default-text.
		/// </summary>
		public String Rabatttext1 { get { return base.GetNullableString( Rabatttext1FieldID ); } set { base[ Rabatttext1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatttext1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String Rabatttext1Value
		{
			get
			{
				return base.GetString( Rabatttext1FieldID );
			}
		}

		/// <summary>
		/// Discount 2.
		/// </summary>
		public Decimal? Rabatt2 { get { return base.GetNullableDecimal( Rabatt2FieldID ); } set { base[ Rabatt2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatt2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabatt2Value
		{
			get
			{
				return base.GetDecimal( Rabatt2FieldID );
			}
		}

		/// <summary>
		/// Absolute value of discount 2. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbetrag2 { get { return base.GetNullableDecimal( Rabattbetrag2FieldID ); } set { base[ Rabattbetrag2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbetrag2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbetrag2Value
		{
			get
			{
				return base.GetDecimal( Rabattbetrag2FieldID );
			}
		}

		/// <summary>
		/// This value is controlled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbasis2 { get { return base.GetNullableDecimal( Rabattbasis2FieldID ); } set { base[ Rabattbasis2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbasis2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbasis2Value
		{
			get
			{
				return base.GetDecimal( Rabattbasis2FieldID );
			}
		}

		/// <summary>
		/// Indicator decides if this discount is a net-value or positionvalue. Only net-values may be used for a proper statistic calculation.
		/// </summary>
		public Boolean RabattAbsolut2 { get { return Convert.ToBoolean( base.GetInt16( RabattAbsolut2FieldID ) ); } set { if ( value ) { base[ RabattAbsolut2FieldID ] = Convert.ToInt16( -1 ); } else { base[ RabattAbsolut2FieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Discounttext for document. Not necessarily used or filled out by user. If empty, the system prints a default-text.
		/// </summary>
		public String Rabatttext2 { get { return base.GetNullableString( Rabatttext2FieldID ); } set { base[ Rabatttext2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatttext2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String Rabatttext2Value
		{
			get
			{
				return base.GetString( Rabatttext2FieldID );
			}
		}

		/// <summary>
		/// Discount 3.
		/// </summary>
		public Decimal? Rabatt3 { get { return base.GetNullableDecimal( Rabatt3FieldID ); } set { base[ Rabatt3FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatt3 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabatt3Value
		{
			get
			{
				return base.GetDecimal( Rabatt3FieldID );
			}
		}

		/// <summary>
		/// Absolute value of discount 3. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbetrag3 { get { return base.GetNullableDecimal( Rabattbetrag3FieldID ); } set { base[ Rabattbetrag3FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbetrag3 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbetrag3Value
		{
			get
			{
				return base.GetDecimal( Rabattbetrag3FieldID );
			}
		}

		/// <summary>
		/// This value is controlled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Rabattbasis3 { get { return base.GetNullableDecimal( Rabattbasis3FieldID ); } set { base[ Rabattbasis3FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabattbasis3 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal Rabattbasis3Value
		{
			get
			{
				return base.GetDecimal( Rabattbasis3FieldID );
			}
		}

		/// <summary>
		/// Indicator decides if this discount is a net-value or positionvalue. Only net-values may be used for a proper statistic calculation.
		/// </summary>
		public Boolean RabattAbsolut3 { get { return Convert.ToBoolean( base.GetInt16( RabattAbsolut3FieldID ) ); } set { if ( value ) { base[ RabattAbsolut3FieldID ] = Convert.ToInt16( -1 ); } else { base[ RabattAbsolut3FieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Discounttext for document. Not necessarily used or filled out by user. If empty, the system prints a default-text.
		/// </summary>
		public String Rabatttext3 { get { return base.GetNullableString( Rabatttext3FieldID ); } set { base[ Rabatttext3FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rabatttext3 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String Rabatttext3Value
		{
			get
			{
				return base.GetString( Rabatttext3FieldID );
			}
		}

		/// <summary>
		/// Text above articletable in printform
		/// </summary>
		public String Kopftext { get { return base.GetNullableString( KopftextFieldID ); } set { base[ KopftextFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Kopftext field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KopftextValue
		{
			get
			{
				return base.GetString( KopftextFieldID );
			}
		}

		/// <summary>
		/// Text above articletable in printform, as HTML
		/// </summary>
		public String KopftextHTML { get { return base.GetNullableString( KopftextHTMLFieldID ); } set { base[ KopftextHTMLFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the KopftextHTML field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KopftextHTMLValue
		{
			get
			{
				return base.GetString( KopftextHTMLFieldID );
			}
		}

		/// <summary>
		/// Text above articletable in printform, as RTF
		/// </summary>
		public String KopftextRTF { get { return base.GetNullableString( KopftextRTFFieldID ); } set { base[ KopftextRTFFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the KopftextRTF field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KopftextRTFValue
		{
			get
			{
				return base.GetString( KopftextRTFFieldID );
			}
		}

		/// <summary>
		/// Text below articletable in printform
		/// </summary>
		public String Fusstext { get { return base.GetNullableString( FusstextFieldID ); } set { base[ FusstextFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Fusstext field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String FusstextValue
		{
			get
			{
				return base.GetString( FusstextFieldID );
			}
		}

		/// <summary>
		/// Text below articletable in printform, as HTML
		/// </summary>
		public String FusstextHTML { get { return base.GetNullableString( FusstextHTMLFieldID ); } set { base[ FusstextHTMLFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FusstextHTML field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String FusstextHTMLValue
		{
			get
			{
				return base.GetString( FusstextHTMLFieldID );
			}
		}

		/// <summary>
		/// Text below articletable in printform, as RTF
		/// </summary>
		public String FusstextRTF { get { return base.GetNullableString( FusstextRTFFieldID ); } set { base[ FusstextRTFFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FusstextRTF field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String FusstextRTFValue
		{
			get
			{
				return base.GetString( FusstextRTFFieldID );
			}
		}

		/// <summary>
		/// Representative controling this beleg
		/// </summary>
		public String Vertreter { get { return base.GetNullableString( VertreterFieldID ); } set { base[ VertreterFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Vertreter field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String VertreterValue
		{
			get
			{
				return base.GetString( VertreterFieldID );
			}
		}

		/// <summary>
		/// Indicator for bonus-life calculation. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Boolean Provisionsfaehig { get { return Convert.ToBoolean( base.GetInt16( ProvisionsfaehigFieldID ) ); } set { if ( value ) { base[ ProvisionsfaehigFieldID ] = Convert.ToInt16( -1 ); } else { base[ ProvisionsfaehigFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Bonus value. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Provision { get { return base.GetNullableDecimal( ProvisionFieldID ); } set { base[ ProvisionFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Provision field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal ProvisionValue
		{
			get
			{
				return base.GetDecimal( ProvisionFieldID );
			}
		}

		/// <summary>
		/// Bonusrate. This value is controled by trigger and not meant for direct user access.
		/// </summary>
		public Decimal? Provisionssatz { get { return base.GetNullableDecimal( ProvisionssatzFieldID ); } set { base[ ProvisionssatzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Provisionssatz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal ProvisionssatzValue
		{
			get
			{
				return base.GetDecimal( ProvisionssatzFieldID );
			}
		}

		/// <summary>
		/// This value is controlled by trigger and not meant for direct user access.
		/// </summary>
		public Boolean ProvisionUmsatzbezogen { get { return Convert.ToBoolean( base.GetInt16( ProvisionUmsatzbezogenFieldID ) ); } set { if ( value ) { base[ ProvisionUmsatzbezogenFieldID ] = Convert.ToInt16( -1 ); } else { base[ ProvisionUmsatzbezogenFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Bonusgroup
		/// </summary>
		public String Provisionsgruppe { get { return base.GetNullableString( ProvisionsgruppeFieldID ); } set { base[ ProvisionsgruppeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Provisionsgruppe field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String ProvisionsgruppeValue
		{
			get
			{
				return base.GetString( ProvisionsgruppeFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Cost center.
		/// </summary>
		public String Kostenstelle { get { return base.GetNullableString( KostenstelleFieldID ); } set { base[ KostenstelleFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Kostenstelle field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KostenstelleValue
		{
			get
			{
				return base.GetString( KostenstelleFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Cost-accounting object.
		/// </summary>
		public String Kostentraeger { get { return base.GetNullableString( KostentraegerFieldID ); } set { base[ KostentraegerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Kostentraeger field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String KostentraegerValue
		{
			get
			{
				return base.GetString( KostentraegerFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Billing-circle description for articletype/category
		/// </summary>
		public String Rechnungskreis { get { return base.GetNullableString( RechnungskreisFieldID ); } set { base[ RechnungskreisFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Rechnungskreis field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String RechnungskreisValue
		{
			get
			{
				return base.GetString( RechnungskreisFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Different formvariant id for printforms.
		/// </summary>
		public String Formularvariante { get { return base.GetNullableString( FormularvarianteFieldID ); } set { base[ FormularvarianteFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Formularvariante field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String FormularvarianteValue
		{
			get
			{
				return base.GetString( FormularvarianteFieldID );
			}
		}

		/// <summary>
		/// Preferred printlanguage
		/// </summary>
		public String Sprache { get { return base.GetNullableString( SpracheFieldID ); } set { base[ SpracheFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Sprache field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String SpracheValue
		{
			get
			{
				return base.GetString( SpracheFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Default profit defintion for this beleg.
		/// </summary>
		public Int16? Erloescode { get { return base.GetNullableInt16( ErloescodeFieldID ); } set { base[ ErloescodeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Erloescode field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 ErloescodeValue
		{
			get
			{
				return base.GetInt16( ErloescodeFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Description of evaluation flag
		/// </summary>
		public String Auswertungskennzeichen { get { return base.GetNullableString( AuswertungskennzeichenFieldID ); } set { base[ AuswertungskennzeichenFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Auswertungskennzeichen field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String AuswertungskennzeichenValue
		{
			get
			{
				return base.GetString( AuswertungskennzeichenFieldID );
			}
		}

		/// <summary>
		/// Date until beleg is valid (for example in quotations)
		/// </summary>
		public DateTime? Gueltigkeitsdauer { get { return base.GetNullableDateTime( GueltigkeitsdauerFieldID ); } set { base[ GueltigkeitsdauerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Gueltigkeitsdauer field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public DateTime GueltigkeitsdauerValue
		{
			get
			{
				return base.GetDateTime( GueltigkeitsdauerFieldID );
			}
		}

		/// <summary>
		/// Belegid of referenced Beleg. Refering consecutive documents to one another.
		/// </summary>
		public Int32? ReferenzBelID { get { return base.GetNullableInt32( ReferenzBelIDFieldID ); } set { base[ ReferenzBelIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ReferenzBelID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 ReferenzBelIDValue
		{
			get
			{
				return base.GetInt32( ReferenzBelIDFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Steuerperiode of referred document in payable invoices (that are entered)
		/// </summary>
		public Int32? ReferenzSteuerPeriode { get { return base.GetNullableInt32( ReferenzSteuerPeriodeFieldID ); } set { base[ ReferenzSteuerPeriodeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ReferenzSteuerPeriode field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 ReferenzSteuerPeriodeValue
		{
			get
			{
				return base.GetInt32( ReferenzSteuerPeriodeFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Referencenumber for referred document in payable invoices (that are entered)
		/// </summary>
		public String Referenznummer { get { return base.GetNullableString( ReferenznummerFieldID ); } set { base[ ReferenznummerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Referenznummer field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String ReferenznummerValue
		{
			get
			{
				return base.GetString( ReferenznummerFieldID );
			}
		}

		/// <summary>
		/// Referencekey, not used by default
		/// </summary>
		public String Referenzzeichen { get { return base.GetNullableString( ReferenzzeichenFieldID ); } set { base[ ReferenzzeichenFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Referenzzeichen field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String ReferenzzeichenValue
		{
			get
			{
				return base.GetString( ReferenzzeichenFieldID );
			}
		}

		/// <summary>
		/// Subtotal in EW, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? ZWInternEW { get { return base.GetNullableDecimal( ZWInternEWFieldID ); } set { base[ ZWInternEWFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ZWInternEW field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal ZWInternEWValue
		{
			get
			{
				return base.GetDecimal( ZWInternEWFieldID );
			}
		}

		/// <summary>
		/// Subtotal before additional costs in BW, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? Zwischensumme { get { return base.GetNullableDecimal( ZwischensummeFieldID ); } set { base[ ZwischensummeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Zwischensumme field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal ZwischensummeValue
		{
			get
			{
				return base.GetDecimal( ZwischensummeFieldID );
			}
		}

		/// <summary>
		/// Net-value in BW of beleg, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? Nettobetrag { get { return base.GetNullableDecimal( NettobetragFieldID ); } set { base[ NettobetragFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Nettobetrag field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal NettobetragValue
		{
			get
			{
				return base.GetDecimal( NettobetragFieldID );
			}
		}

		/// <summary>
		/// Net-value in EW of beleg, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? NettobetragEW { get { return base.GetNullableDecimal( NettobetragEWFieldID ); } set { base[ NettobetragEWFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the NettobetragEW field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal NettobetragEWValue
		{
			get
			{
				return base.GetDecimal( NettobetragEWFieldID );
			}
		}

		/// <summary>
		/// Tax value
		/// </summary>
		public Decimal? Steuerbetrag { get { return base.GetNullableDecimal( SteuerbetragFieldID ); } set { base[ SteuerbetragFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Steuerbetrag field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal SteuerbetragValue
		{
			get
			{
				return base.GetDecimal( SteuerbetragFieldID );
			}
		}

		/// <summary>
		/// Gross-value in BW, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? Bruttobetrag { get { return base.GetNullableDecimal( BruttobetragFieldID ); } set { base[ BruttobetragFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Bruttobetrag field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal BruttobetragValue
		{
			get
			{
				// Totals read through the Value accessors treat a missing amount as the base
				// default, which is usually zero for Decimal.
				return base.GetDecimal( BruttobetragFieldID );
			}
		}

		/// <summary>
		/// Gross-value in EW, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? BruttobetragEW { get { return base.GetNullableDecimal( BruttobetragEWFieldID ); } set { base[ BruttobetragEWFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the BruttobetragEW field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal BruttobetragEWValue
		{
			get
			{
				return base.GetDecimal( BruttobetragEWFieldID );
			}
		}

		/// <summary>
		/// Total weight of beleg in kg for calculating shipping, calculated by trigger persisted and not meant for direct user access.
		/// </summary>
		public Decimal? Gewicht { get { return base.GetNullableDecimal( GewichtFieldID ); } set { base[ GewichtFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Gewicht field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal GewichtValue
		{
			get
			{
				return base.GetDecimal( GewichtFieldID );
			}
		}

		/// <summary>
		/// Taxcode of Rechnungsempfaenger at time of beleg creation
		/// </summary>
		public Int16? Besteuerung { get { return base.GetNullableInt16( BesteuerungFieldID ); } set { base[ BesteuerungFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Besteuerung field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 BesteuerungValue
		{
			get
			{
				return base.GetInt16( BesteuerungFieldID );
			}
		}

		/// <summary>
		/// EU-land code at the time of beleg creation
		/// </summary>
		public String EULand { get { return base.GetNullableString( EULandFieldID ); } set { base[ EULandFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the EULand field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String EULandValue
		{
			get
			{
				return base.GetString( EULandFieldID );
			}
		}

		/// <summary>
		/// EU-Sales Tax Id at time of beleg creation
		/// </summary>
		public String EUUStID { get { return base.GetNullableString( EUUStIDFieldID ); } set { base[ EUUStIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the EUUStID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String EUUStIDValue
		{
			get
			{
				return base.GetString( EUUStIDFieldID );
			}
		}

		/// <summary>
		/// Not used anymore, use field besteuerung instead
		/// </summary>
		public Boolean A1Besteuerung { get { return Convert.ToBoolean( base.GetInt16( A1BesteuerungFieldID ) ); } set { if ( value ) { base[ A1BesteuerungFieldID ] = Convert.ToInt16( -1 ); } else { base[ A1BesteuerungFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Not used by default. Current warehouse operationid for identifying this docuent in a warehousejob.
		/// </summary>
		public Int32? LagerJobID { get { return base.GetNullableInt32( LagerJobIDFieldID ); } set { base[ LagerJobIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the LagerJobID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 LagerJobIDValue
		{
			get
			{
				return base.GetInt32( LagerJobIDFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Id of currently used printing process
		/// </summary>
		public Int32? Druckprozess { get { return base.GetNullableInt32( DruckprozessFieldID ); } set { base[ DruckprozessFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Druckprozess field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 DruckprozessValue
		{
			get
			{
				return base.GetInt32( DruckprozessFieldID );
			}
		}

		/// <summary>
		/// Memotext entry internal informations
		/// </summary>
		public String Memo { get { return base.GetNullableString( MemoFieldID ); } set { base[ MemoFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Memo field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String MemoValue
		{
			get
			{
				return base.GetString( MemoFieldID );
			}
		}

		/// <summary>
		/// Reference to transaction in finance accounting. Used for autocompensate customer posts
		/// </summary>
		public Int32? FibuTan { get { return base.GetNullableInt32( FibuTanFieldID ); } set { base[ FibuTanFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTan field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanValue
		{
			get
			{
				return base.GetInt32( FibuTanFieldID );
			}
		}

		/// <summary>
		/// Indicator if this beleg was creates as a side effect when processing another
		/// </summary>
		public Int16? Journal { get { return base.GetNullableInt16( JournalFieldID ); } set { base[ JournalFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Journal field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 JournalValue
		{
			get
			{
				return base.GetInt16( JournalFieldID );
			}
		}

		/// <summary>
		/// Current operating status of beleg, see legend „Belegstatus“ ≤tt≥7.0.0.0≤/tt≥
		/// </summary>
		public Int16? Status { get { return base.GetNullableInt16( StatusFieldID ); } set { base[ StatusFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Status field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 StatusValue
		{
			get
			{
				return base.GetInt16( StatusFieldID );
			}
		}

		/// <summary>
		/// Operator name who initiated last change of operating status
		/// </summary>
		public String StatusBearbeiter { get { return base.GetNullableString( StatusBearbeiterFieldID ); } set { base[ StatusBearbeiterFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the StatusBearbeiter field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String StatusBearbeiterValue
		{
			get
			{
				return base.GetString( StatusBearbeiterFieldID );
			}
		}

		/// <summary>
		/// Date of last change of operating status
		/// </summary>
		public DateTime? StatusDatum { get { return base.GetNullableDateTime( StatusDatumFieldID ); } set { base[ StatusDatumFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the StatusDatum field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime StatusDatumValue
		{
			get
			{
				return base.GetDateTime( StatusDatumFieldID );
			}
		}

		/// <summary>
		/// This value may only be set to 1 by setup and adjustment tools with a special flag telling the system not to overwrite these edited data values
		/// </summary>
		public Boolean StatusSperre { get { return Convert.ToBoolean( base.GetInt16( StatusSperreFieldID ) ); } set { if ( value ) { base[ StatusSperreFieldID ] = Convert.ToInt16( -1 ); } else { base[ StatusSperreFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// This is a nullable Int32 and not a flag, unlike StatusStatistiklauf and StatusSperre
		/// next to it, so it is not encoded as -1 or 0.
		/// </summary>
		public Int32? StatusStatistik { get { return base.GetNullableInt32( StatusStatistikFieldID ); } set { base[ StatusStatistikFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the StatusStatistik field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 StatusStatistikValue
		{
			get
			{
				return base.GetInt32( StatusStatistikFieldID );
			}
		}

		/// <summary>
		/// This value may only be set to 1 by statistic management with a special flag telling the system not to overwrite these calculated data values
		/// </summary>
		public Boolean StatusStatistiklauf { get { return Convert.ToBoolean( base.GetInt16( StatusStatistiklaufFieldID ) ); } set { if ( value ) { base[ StatusStatistiklaufFieldID ] = Convert.ToInt16( -1 ); } else { base[ StatusStatistiklaufFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Not used by default. Lock for sammelrechnungprocess.
		/// </summary>
		public Boolean SammelrechnungSperre { get { return Convert.ToBoolean( base.GetInt16( SammelrechnungSperreFieldID ) ); } set { if ( value ) { base[ SammelrechnungSperreFieldID ] = Convert.ToInt16( -1 ); } else { base[ SammelrechnungSperreFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Shipping method code
		/// </summary>
		public String Lieferbedingung { get { return base.GetNullableString( LieferbedingungFieldID ); } set { base[ LieferbedingungFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Lieferbedingung field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String LieferbedingungValue
		{
			get
			{
				return base.GetString( LieferbedingungFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Type of traffic code
		/// </summary>
		public String Verkehrszweig { get { return base.GetNullableString( VerkehrszweigFieldID ); } set { base[ VerkehrszweigFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Verkehrszweig field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String VerkehrszweigValue
		{
			get
			{
				return base.GetString( VerkehrszweigFieldID );
			}
		}

		/// <summary>
		/// String column with a Value companion. The nullable getter can return null, while
		/// GeschaeftsartValue uses the base class string default.
		/// </summary>
		public String Geschaeftsart { get { return base.GetNullableString( GeschaeftsartFieldID ); } set { base[ GeschaeftsartFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Geschaeftsart field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String GeschaeftsartValue
		{
			get
			{
				return base.GetString( GeschaeftsartFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Reference to transaction of accounting for this beleg. Master transaction of a beleg
		/// </summary>
		public Int32? FibuTanWE { get { return base.GetNullableInt32( FibuTanWEFieldID ); } set { base[ FibuTanWEFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTanWE field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanWEValue
		{
			get
			{
				return base.GetInt32( FibuTanWEFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Reference to other transaction of accounting for this beleg. Consecutive transaction of a beleg. Consecutive transaction are by default used for „compensated accounts“.
		/// </summary>
		public Int32? FibuTanWB { get { return base.GetNullableInt32( FibuTanWBFieldID ); } set { base[ FibuTanWBFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTanWB field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanWBValue
		{
			get
			{
				return base.GetInt32( FibuTanWBFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Indicator if this receivable was assigned to a finance institution for submission.(Zession) value 0=noZession,1=Zession,2=Submission
		/// </summary>
		public Int16? Zession { get { return base.GetNullableInt16( ZessionFieldID ); } set { base[ ZessionFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Zession field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 ZessionValue
		{
			get
			{
				return base.GetInt16( ZessionFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Date of Zession for this receivable
		/// </summary>
		public DateTime? ZessionDatum { get { return base.GetNullableDateTime( ZessionDatumFieldID ); } set { base[ ZessionDatumFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ZessionDatum field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime ZessionDatumValue
		{
			get
			{
				return base.GetDateTime( ZessionDatumFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Name of Zession acceptor
		/// </summary>
		public String Zessionar { get { return base.GetNullableString( ZessionarFieldID ); } set { base[ ZessionarFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Zessionar field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String ZessionarValue
		{
			get
			{
				return base.GetString( ZessionarFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Indicator defines if beleg was registered in OfficeLine or imported from other software.
		/// </summary>
		public Int16? BelegHerkunft { get { return base.GetNullableInt16( BelegHerkunftFieldID ); } set { base[ BelegHerkunftFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the BelegHerkunft field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 BelegHerkunftValue
		{
			get
			{
				return base.GetInt16( BelegHerkunftFieldID );
			}
		}

		/// <summary>
		/// Reference to the item that decides how this beleg was generated. It points to an entry in the field referenztan of the database item „archivvkbelege“. It always points to the first item in this chain. Updating it when this chain changes is done by beleghandler.
		/// </summary>
		public Int32? FibuTanVAR { get { return base.GetNullableInt32( FibuTanVARFieldID ); } set { base[ FibuTanVARFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTanVAR field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanVARValue
		{
			get
			{
				return base.GetInt32( FibuTanVARFieldID );
			}
		}

		/// <summary>
		/// Reference to the preceeding beleg item. It points to an entry in the field referenztan of the database item „archivvkbelege“. Updating it when this chain changes is done by beleghandler.
		/// </summary>
		public Int32? FibuTanVAR2 { get { return base.GetNullableInt32( FibuTanVAR2FieldID ); } set { base[ FibuTanVAR2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTanVAR2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanVAR2Value
		{
			get
			{
				return base.GetInt32( FibuTanVAR2FieldID );
			}
		}

		/// <summary>
		/// Date of period end to which this beleg is valid
		/// </summary>
		public DateTime? ProjektinfoBis { get { return base.GetNullableDateTime( ProjektinfoBisFieldID ); } set { base[ ProjektinfoBisFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ProjektinfoBis field with proper null and default values.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable( false )]
		public DateTime ProjektinfoBisValue
		{
			get
			{
				return base.GetDateTime( ProjektinfoBisFieldID );
			}
		}

		/// <summary>
		/// Not used by default or by non-supported printforms. Otherwise contains subtotalvalue for a beleg exclusive its additional costs.
		/// </summary>
		public Decimal? ZwischensummeOhneAZ { get { return base.GetNullableDecimal( ZwischensummeOhneAZFieldID ); } set { base[ ZwischensummeOhneAZFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the ZwischensummeOhneAZ field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal ZwischensummeOhneAZValue
		{
			get
			{
				return base.GetDecimal( ZwischensummeOhneAZFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Id where kalkulation part for this beleg was finalized.
		/// </summary>
		public Int32? SaveStatus { get { return base.GetNullableInt32( SaveStatusFieldID ); } set { base[ SaveStatusFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the SaveStatus field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 SaveStatusValue
		{
			get
			{
				return base.GetInt32( SaveStatusFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Id of quotationbeleg/master beleg, this document is generated from. Points to archivvkbelegid
		/// </summary>
		public Int32? AngKalkId { get { return base.GetNullableInt32( AngKalkIdFieldID ); } set { base[ AngKalkIdFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the AngKalkId field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 AngKalkIdValue
		{
			get
			{
				return base.GetInt32( AngKalkIdFieldID );
			}
		}

		/// <summary>
		/// Project-Id if beleg is connected to a specific project, this entry is „BY-ID“
		/// </summary>
		public String PKonfigID { get { return base.GetNullableString( PKonfigIDFieldID ); } set { base[ PKonfigIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the PKonfigID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String PKonfigIDValue
		{
			get
			{
				return base.GetString( PKonfigIDFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Indicator for LIT-Server connection for control of kommissionierung (picking) by beleg.
		/// </summary>
		public Boolean Kommissionierungsfreigabe { get { return Convert.ToBoolean( base.GetInt16( KommissionierungsfreigabeFieldID ) ); } set { if ( value ) { base[ KommissionierungsfreigabeFieldID ] = Convert.ToInt16( -1 ); } else { base[ KommissionierungsfreigabeFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Anrede { get { return base.GetNullableString( A2AnredeFieldID ); } set { base[ A2AnredeFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Anrede field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2AnredeValue
		{
			get
			{
				return base.GetString( A2AnredeFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Name1 { get { return base.GetNullableString( A2Name1FieldID ); } set { base[ A2Name1FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Name1 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2Name1Value
		{
			get
			{
				return base.GetString( A2Name1FieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Name2 { get { return base.GetNullableString( A2Name2FieldID ); } set { base[ A2Name2FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Name2 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2Name2Value
		{
			get
			{
				return base.GetString( A2Name2FieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Zusatz { get { return base.GetNullableString( A2ZusatzFieldID ); } set { base[ A2ZusatzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Zusatz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2ZusatzValue
		{
			get
			{
				return base.GetString( A2ZusatzFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Strasse { get { return base.GetNullableString( A2StrasseFieldID ); } set { base[ A2StrasseFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Strasse field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2StrasseValue
		{
			get
			{
				return base.GetString( A2StrasseFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Land { get { return base.GetNullableString( A2LandFieldID ); } set { base[ A2LandFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Land field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2LandValue
		{
			get
			{
				return base.GetString( A2LandFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2PLZ { get { return base.GetNullableString( A2PLZFieldID ); } set { base[ A2PLZFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2PLZ field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2PLZValue
		{
			get
			{
				return base.GetString( A2PLZFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Ort { get { return base.GetNullableString( A2OrtFieldID ); } set { base[ A2OrtFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Ort field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2OrtValue
		{
			get
			{
				return base.GetString( A2OrtFieldID );
			}
		}

		/// <summary>
		/// (For usage see detail field A0AdressNr). Used as backup if address-setting is modified later and A0AdressNr is overwritten.
		/// </summary>
		public String A2Ansprechpartner { get { return base.GetNullableString( A2AnsprechpartnerFieldID ); } set { base[ A2AnsprechpartnerFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the A2Ansprechpartner field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String A2AnsprechpartnerValue
		{
			get
			{
				return base.GetString( A2AnsprechpartnerFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Not editable by user. Used to map addressanschrift on printforms.
		/// </summary>
		public String Werkschluessel { get { return base.GetNullableString( WerkschluesselFieldID ); } set { base[ WerkschluesselFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Werkschluessel field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WerkschluesselValue
		{
			get
			{
				return base.GetString( WerkschluesselFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Not editable by user. Used to map addressanschrift on printforms.
		/// </summary>
		public String Abladestelle { get { return base.GetNullableString( AbladestelleFieldID ); } set { base[ AbladestelleFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Abladestelle field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String AbladestelleValue
		{
			get
			{
				return base.GetString( AbladestelleFieldID );
			}
		}

		/// <summary>
		/// DEPRECATED. This value is controlled by trigger and not meant for direct user access.
		/// </summary>
		public Boolean RecalcBrutto { get { return Convert.ToBoolean( base.GetInt16( RecalcBruttoFieldID ) ); } set { if ( value ) { base[ RecalcBruttoFieldID ] = Convert.ToInt16( -1 ); } else { base[ RecalcBruttoFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Uses the same -1 or 0 Int16 encoding as the other flag properties. Keep it that way so
		/// that code outside this class comparing the raw column against -1 stays consistent.
		/// </summary>
		public Boolean XMLExport { get { return Convert.ToBoolean( base.GetInt16( XMLExportFieldID ) ); } set { if ( value ) { base[ XMLExportFieldID ] = Convert.ToInt16( -1 ); } else { base[ XMLExportFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// (Not used by default) Indicator that beleg was exported to another software or exported to XML file
		/// </summary>
		public Boolean XMLIstExportiert { get { return Convert.ToBoolean( base.GetInt16( XMLIstExportiertFieldID ) ); } set { if ( value ) { base[ XMLIstExportiertFieldID ] = Convert.ToInt16( -1 ); } else { base[ XMLIstExportiertFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// String column. Read Bestellreferenz to tell null apart, and read BestellreferenzValue
		/// for the base default.
		/// </summary>
		public String Bestellreferenz { get { return base.GetNullableString( BestellreferenzFieldID ); } set { base[ BestellreferenzFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Bestellreferenz field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String BestellreferenzValue
		{
			get
			{
				return base.GetString( BestellreferenzFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Evaluation flag for deliveryoptions in printform
		/// </summary>
		public Int16? Lieferinfo { get { return base.GetNullableInt16( LieferinfoFieldID ); } set { base[ LieferinfoFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Lieferinfo field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int16 LieferinfoValue
		{
			get
			{
				return base.GetInt16( LieferinfoFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Indicator that special printconstellation for deliveryinformations is active (all deliveryoptions are displayed)
		/// </summary>
		public Boolean DruckLieferinfoLieferadressen { get { return Convert.ToBoolean( base.GetInt16( DruckLieferinfoLieferadressenFieldID ) ); } set { if ( value ) { base[ DruckLieferinfoLieferadressenFieldID ] = Convert.ToInt16( -1 ); } else { base[ DruckLieferinfoLieferadressenFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Not used by default. Id of singular sales-chance to which this beleg should be assigned, should work together with entry in text field „Verkaufschance“
		/// </summary>
		public Int32? VerkaufschanceID { get { return base.GetNullableInt32( VerkaufschanceIDFieldID ); } set { base[ VerkaufschanceIDFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the VerkaufschanceID field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 VerkaufschanceIDValue
		{
			get
			{
				return base.GetInt32( VerkaufschanceIDFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Textdescription of which singular sales-chance this beleg should be connected to. Should work together with entry in id field „VerkaufschanceID“
		/// </summary>
		public String Verkaufschance { get { return base.GetNullableString( VerkaufschanceFieldID ); } set { base[ VerkaufschanceFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Verkaufschance field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String VerkaufschanceValue
		{
			get
			{
				return base.GetString( VerkaufschanceFieldID );
			}
		}

		/// <summary>
		/// Not used by default. This flag determines if value of sales-chance is used for summarytable of sales-chances
		/// </summary>
		public Boolean VerkaufschanceInSumme { get { return Convert.ToBoolean( base.GetInt16( VerkaufschanceInSummeFieldID ) ); } set { if ( value ) { base[ VerkaufschanceInSummeFieldID ] = Convert.ToInt16( -1 ); } else { base[ VerkaufschanceInSummeFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Not used by default. access to table sepalslmandatversion. Used to get and store versionnr for sepa mandat on creation of beleg.
		/// </summary>
		public Int32? SepaLsMandatVersionId { get { return base.GetNullableInt32( SepaLsMandatVersionIdFieldID ); } set { base[ SepaLsMandatVersionIdFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the SepaLsMandatVersionId field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 SepaLsMandatVersionIdValue
		{
			get
			{
				return base.GetInt32( SepaLsMandatVersionIdFieldID );
			}
		}

		/// <summary>
		/// Not used by default or by non-supported printforms. Access point and only allowed value to saving shop booking-number (of shopsoftware)
		/// </summary>
		public String WSBestellNr { get { return base.GetNullableString( WSBestellNrFieldID ); } set { base[ WSBestellNrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSBestellNr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WSBestellNrValue
		{
			get
			{
				return base.GetString( WSBestellNrFieldID );
			}
		}

		/// <summary>
		/// Not used by default or by non-supported printforms. Access point and only allowed value to save shop bookingnumber (of shopsoftware to which shop is synchronised)
		/// </summary>
		public String WSBestellNrProduktportal { get { return base.GetNullableString( WSBestellNrProduktportalFieldID ); } set { base[ WSBestellNrProduktportalFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSBestellNrProduktportal field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WSBestellNrProduktportalValue
		{
			get
			{
				return base.GetString( WSBestellNrProduktportalFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Id/Name of website/portal where customer did this booking (orderplaceof)
		/// </summary>
		public String WSProduktportal { get { return base.GetNullableString( WSProduktportalFieldID ); } set { base[ WSProduktportalFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSProduktportal field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WSProduktportalValue
		{
			get
			{
				return base.GetString( WSProduktportalFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Access point and only allowed value to save shop-number of customer (synchronised)
		/// </summary>
		public String WSKdNr { get { return base.GetNullableString( WSKdNrFieldID ); } set { base[ WSKdNrFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSKdNr field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WSKdNrValue
		{
			get
			{
				return base.GetString( WSKdNrFieldID );
			}
		}

		/// <summary>
		/// String column. Read WSEmail to keep null, and read WSEmailValue for the base default.
		/// </summary>
		public String WSEmail { get { return base.GetNullableString( WSEmailFieldID ); } set { base[ WSEmailFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSEmail field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String WSEmailValue
		{
			get
			{
				return base.GetString( WSEmailFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Access point and only allowed value of net beleg value given in synchronised shopping system
		/// </summary>
		public Decimal? WSNettobetrag { get { return base.GetNullableDecimal( WSNettobetragFieldID ); } set { base[ WSNettobetragFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSNettobetrag field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal WSNettobetragValue
		{
			get
			{
				return base.GetDecimal( WSNettobetragFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Access point and only allowed value of gross beleg value given in synchronised shopping system
		/// </summary>
		public Decimal? WSBruttobetrag { get { return base.GetNullableDecimal( WSBruttobetragFieldID ); } set { base[ WSBruttobetragFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the WSBruttobetrag field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal WSBruttobetragValue
		{
			get
			{
				return base.GetDecimal( WSBruttobetragFieldID );
			}
		}

		/// <summary>
		/// Not used by default or by non-supported printforms. Assigned orderid for autoorder/via sync with third party software with other id
		/// </summary>
		public Int32 VorID { get { return base.GetInt32( VorIDFieldID ); } set { base[ VorIDFieldID ] = value; } }

		/// <summary>
		/// Not used by default
		/// </summary>
		public String Steuertext { get { return base.GetNullableString( SteuertextFieldID ); } set { base[ SteuertextFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the Steuertext field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public String SteuertextValue
		{
			get
			{
				return base.GetString( SteuertextFieldID );
			}
		}

		/// <summary>
		/// Not used by default. Indicator that this beleg is a collective account
		/// </summary>
		public Boolean IstSammelbeleg { get { return Convert.ToBoolean( base.GetInt16( IstSammelbelegFieldID ) ); } set { if ( value ) { base[ IstSammelbelegFieldID ] = Convert.ToInt16( -1 ); } else { base[ IstSammelbelegFieldID ] = Convert.ToInt16( 0 ); } } }

		/// <summary>
		/// Not used by default. Subtotal of all article positions and period service costs that are marked as discountnon eligible.
		/// </summary>
		public Decimal? BruttobetragNichtSkontierfaehig { get { return base.GetNullableDecimal( BruttobetragNichtSkontierfaehigFieldID ); } set { base[ BruttobetragNichtSkontierfaehigFieldID ] = value; } }
		/// <summary>
		/// Gets the value of the BruttobetragNichtSkontierfaehig field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Decimal BruttobetragNichtSkontierfaehigValue
		{
			get
			{
				return base.GetDecimal( BruttobetragNichtSkontierfaehigFieldID );
			}
		}

		/// <summary>
		/// This value is controlled by trigger and automatic processes. It shows if this beleg is a change/deletevariant of another beleg/financial transaction.
		/// </summary>
		public Int32? FibuTanVAR3 { get { return base.GetNullableInt32( FibuTanVAR3FieldID ); } set { base[ FibuTanVAR3FieldID ] = value; } }
		/// <summary>
		/// Gets the value of the FibuTanVAR3 field with proper null and default values.
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Int32 FibuTanVAR3Value
		{
			get
			{
				return base.GetInt32( FibuTanVAR3FieldID );
			}
		}

		/// <summary>
		/// Are not intended for direct client modification. Timestamp for the row 
		/// </summary>
		[Browsable( false )]
		[HiddenForDataBinding]
		public Byte[] Timestamp
		{
			get
			{
				// The row timestamp is a byte array passed through unchanged. It is hidden from
				// binding and browsing so that clients do not edit it.
				return base.GetBytes( TimestampFieldID );
			}
			set
			{
				// The setter stores the array reference as given.
				base[ TimestampFieldID ] = value;
			}
		}
		/// <summary>
		/// Gets the type of the entity that the instance represents.
		/// </summary>
		public override Type EntityType { get { return typeof( ArchivVKBelegeItem ); } }

        #endregion
		
		#region Factory methods (5)

		/// <summary>
		/// Creates a new item of the ArchivVKBelegeItem type.
		/// </summary>
		/// <param name="adapter">The adapter where the item should belong to.</param>
		/// <param name="aenderungsNr">The AenderungsNr value.</param>
		/// <param name="belID">The BelID value.</param>
		/// <param name="mandant">The Mandant value.</param>
		public static ArchivVKBelegeItem Create( IEntityAdapter adapter, int aenderungsNr, int belID, short mandant )
		{
			// The key is set through the constructor before the adapter is attached, so the item
			// already carries its full three-part key when it joins the adapter.
			return new ArchivVKBelegeItem( aenderungsNr, belID, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches the specified item of the ArchivVKBelegeItem type.
		/// </summary>
		/// <param name="adapter">The adapter to fetch the item from.</param>
		/// <param name="aenderungsNr">The AenderungsNr value.</param>
		/// <param name="belID">The BelID value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <returns>The fetched item.</returns>
		public static ArchivVKBelegeItem Fetch( IEntityAdapter adapter, int aenderungsNr, int belID, short mandant )
		{
			// This overload defaults to a committed read, passing false for uncommittedSnapshot.
			return Fetch( adapter, aenderungsNr, belID, mandant, false );
		}

		/// <summary>
		/// Fetches the specified item of the ArchivVKBelegeItem type.
		/// </summary>
		/// <param name="adapter">The adapter to fetch the item from.</param>
		/// <param name="aenderungsNr">The AenderungsNr value.</param>
		/// <param name="belID">The BelID value.</param>
		/// <param name="mandant">The Mandant value.</param>
		/// <param name="uncommittedSnapshot">Whether the data should be fetches with the 'read uncommitted' isolation level.</param>
		/// <returns>The fetched item.</returns>
		public static ArchivVKBelegeItem Fetch( IEntityAdapter adapter, int aenderungsNr, int belID, short mandant, bool uncommittedSnapshot )
		{
			// A new parameter list is built on every call, so the isolation choice and the key
			// clauses never carry over from an earlier fetch.
			QueryParameterList parameters = new QueryParameterList();
			// When this is true, the read may see rows that other transactions have not yet
			// committed. Use it only where a possibly stale or rolled-back archive row is
			// acceptable.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key parts are added as clause parameters. Leaving one out would match by a
			// partial key and could return a different change number or tenant of the same
			// document.
			parameters.AddClauseParameter( ArchivVKBelegeItem.AenderungsNrFieldID, aenderungsNr );
			parameters.AddClauseParameter( ArchivVKBelegeItem.BelIDFieldID, belID );
			parameters.AddClauseParameter( ArchivVKBelegeItem.MandantFieldID, mandant );
			// The lookup goes through the general overload so that custom parameter lists and key
			// lookups share a single adapter call.
			return Fetch( adapter, parameters );
		}

		/// <summary>
		/// Fetches the item of the ArchivVKBelegeItem type corresponding to the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter to fetch the item from.</param>
		/// <param name="parameters">The parameters of the query.</param>
		/// <returns>The fetched item.</returns>
		public static ArchivVKBelegeItem Fetch( IEntityAdapter adapter, QueryParameterList parameters )
		{
			// What comes back when no row matches is decided by the adapter's Fetch, not by this
			// class.
			return adapter.Fetch<ArchivVKBelegeItem>( parameters );
		}

        /// <summary>
        /// Deletes the specified item of the ArchivVKBelegeItem type.
        /// </summary>
		/// <param name="adapter">The adapter to delete the item from.</param>
		/// <param name="aenderungsNr">The AenderungsNr value.</param>
		/// <param name="belID">The BelID value.</param>
		/// <param name="mandant">The Mandant value.</param>
        public static bool Delete( IEntityAdapter adapter, int aenderungsNr, int belID, short mandant )
        {
			// Delete builds a fresh item holding only the three key values instead of fetching the
			// row first. The adapter is expected to identify the row by AenderungsNr, BelID and
			// Mandant alone, so no other property is set before the call.
			var item = new ArchivVKBelegeItem( aenderungsNr, belID, mandant );
            // TryDelete reports failure through its result instead of throwing. A missing row or a
            // rejected delete therefore comes back as false, and callers that need the cause must
            // call the adapter directly.
            var result = adapter.TryDelete( item );
            // Only the success flag leaves this method, and any error detail held in the result is
            // dropped here.
            return result.IsSucceeded;
        }

		#endregion

		#region Handler methods

		/// <summary>
		/// No child entity constraints apply to this type, so the override deliberately leaves the
		/// method body empty.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}

		#endregion
	}
}
