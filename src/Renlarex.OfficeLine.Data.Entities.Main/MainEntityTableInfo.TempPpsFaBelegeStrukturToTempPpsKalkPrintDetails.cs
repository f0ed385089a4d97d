#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, global::Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
	{
		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaBelegeStruktur()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaBelegeStruktur", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("BelID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("PosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Indent", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("TextPosition", 7, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Zaehler", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VorPosID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("PositionExternAnzeige", 10, false, 11, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaFibuKopf()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaFibuKopf", true, true);
			info.AddColumn("BelIDFa", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("ProjektnummerFa", 3, false, 31, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Buchungsperiode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Belegnummer", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VerursacherIdVk", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VerursacherPosIdVk", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("FaKopfMatchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaFibuPositionen()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaFibuPositionen", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("RueckmeldungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("ProjektnummerFa", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BelIdFa", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosIdFa", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Verursachertyp", 6, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Ressourcetyp", 7, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("RessourcenNummer", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("FaPosMatchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("RueckmeldungTyp", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Menge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Belegnummer", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Belegdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(global::System.DateTime));
			info.AddColumn("VerursacherIdVk", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VerursacherPosIdVk", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("SummeLohn", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("SummeMaterial", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Belegkennzeichen", 18, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("PosKst", 19, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("PosKtr", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("PosKstBezeichnung", 21, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("PosKtrBezeichnung", 22, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Bearbeiter", 23, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Wkz", 24, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("IstStorno", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaKosten()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaKosten", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Typ", 2, false, 2, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("ID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Arbeitsgang", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Name", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeSum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("IstZeitStunden", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Vorgabezeit", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Kosten", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Wkz", 11, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaMachbarkeitsliste()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaMachbarkeitsliste", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Pos", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 3, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Menge", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Sollendtermin", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("LagerMengeAktuell", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("LagerMengeVerfuegbar", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("VerfuegbarkeitsTermin", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFaSollIstVergleich()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFaSollIstVergleich", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Istzeit", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Sollzeit", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("IstStartTermin", 5, false, 0, true, false, false, false, false, false, false, false, typeof(global::System.DateTime));
			info.AddColumn("SollStartTermin", 6, false, 0, true, false, false, false, false, false, false, false, typeof(global::System.DateTime));
			info.AddColumn("IstEndeTermin", 7, false, 0, true, false, false, false, false, false, false, false, typeof(global::System.DateTime));
			info.AddColumn("SollEndeTermin", 8, false, 0, true, false, false, false, false, false, false, false, typeof(global::System.DateTime));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsFfBeistellmaterial()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsFfBeistellmaterial", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BeistellID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Artikelnummer", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Bestellnummer", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BelIDFa", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsHalbfertigeErzeugnisse()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsHalbfertigeErzeugnisse", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Projekt", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Artikelnummer", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Verursacher", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Materialkosten", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Fertigungskosten", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lohnkosten", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Fremdarbeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GesamtsummeKosten", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GefertigteTeile", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("AktuellerBestandHE", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Materialgemeinkosten", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MaterialgemeinkostenZuschlag", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Fertigungsgemeinkosten", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("FertigungsgemeinkostenZuschlag", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Vertriebsgemeinkosten", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("VertriebsgemeinkostenZuschlag", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Verwaltungsgemeinkosten", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("VerwaltungsgemeinkostenZuschlag", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}

		public static global::Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempPpsKalkPrintDetails()		
		{
			global::Renlarex.OfficeLine.Data.Schema.ITableInfo info = new global::Renlarex.OfficeLine.Data.Schema.TableInfo("tELBELORPpsKalkPrintDetails", true, true);
			info.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("PosId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Ressourcenummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Stillstand", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("AuspraegungId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Matchcode", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Variantentext", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Fremdfertiger", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("FFMatchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Menge", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Nachkommastellen", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Zeit", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Mengeneinheit", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Einzelpreis", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("EinzelpreisLohn", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Kosten", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("ZuschlagProz", 17, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Zuschlag", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Gesamtpreis", 19, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Dimensionstext", 20, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
	}
}
#pragma warning restore 1591
