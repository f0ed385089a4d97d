/*
 * Describes the layouts of five database tables. Each static method creates a new TableInfo for
 * one table name and appends its columns through AddColumn in ordinal order, then returns it. Each
 * call passes the column name, a running ordinal that matches the call order, a set of boolean
 * flags, a length and the CLR type of the column. The methods share no state and can be called in
 * any order. Each call builds a fresh object, so a caller that changes the result does not affect
 * later calls.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Builds the KHKPJBelege layout with thirteen columns at ordinals 0 to 12: three int or
		/// short leading columns, eight decimal amount and weight columns, an int VorID and a
		/// byte[] Timestamp.
		/// </summary>
		public static ITableInfo GetInfoPJBelege()
		{
			// All five methods in this class pass the same two true arguments after the table
			// name.
			ITableInfo objInfo = new TableInfo("KHKPJBelege", true, true);
			// In this table, only BelID, Erfassungstyp and Mandant have the sixth argument true
			// and the fifth false. In every table of this class, the columns marked this way come
			// before all other columns.
			objInfo.AddColumn("BelID",0,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Erfassungstyp",1,false,0,false,true,false,false,false,false,false,false,typeof(int));
			// Mandant is the only column in each table with the tenth argument true, and it is
			// always a short. Its ordinal differs per table (2, 3, 2, 5, 4), so code that reads
			// columns by position cannot assume a fixed slot for it.
			objInfo.AddColumn("Mandant",2,false,0,false,true,false,false,false,true,false,false,typeof(short));
			// Each amount column from Zwischensumme through BruttoOhneAZ is a decimal with length
			// 0 and only the fifth argument true. Throughout this class, only string columns carry
			// a nonzero length.
			objInfo.AddColumn("Zwischensumme",3,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Nettobetrag",4,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("NettobetragEW",5,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Steuerbetrag",6,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Bruttobetrag",7,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("BruttobetragEW",8,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Gewicht",9,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("BruttoOhneAZ",10,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			// VorID is passed with every flag false, unlike the decimal columns before it, which
			// set the fifth argument.
			objInfo.AddColumn("VorID",11,false,0,false,false,false,false,false,false,false,false,typeof(int));
			// Timestamp closes every table in this class. It is the only column passed with the
			// third and eighth arguments true, and it maps to byte[]. Its ordinal is always the
			// column count minus one, which later edits should keep.
			objInfo.AddColumn("Timestamp",12,true,0,false,false,false,true,false,false,false,false,typeof(byte[]));
			return objInfo;
		}

		/// <summary>
		/// Builds KHKPJBelegeInfo with eleven columns. Unlike KHKPJBelege, it counts Sortierung
		/// among its leading sixth-argument columns, so four columns carry that flag here.
		/// </summary>
		public static ITableInfo GetInfoPJBelegeInfo()
		{
			ITableInfo objInfo = new TableInfo("KHKPJBelegeInfo", true, true);
			// BelID, Sortierung, Erfassungstyp and Mandant take ordinals 0 to 3. The remaining
			// data columns start at Infotyp, ordinal 4.
			objInfo.AddColumn("BelID",0,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Sortierung",1,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Erfassungstyp",2,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Mandant",3,false,0,false,true,false,false,false,true,false,false,typeof(short));
			objInfo.AddColumn("Infotyp",4,false,0,true,false,false,false,false,false,false,false,typeof(short));
			// Belegbezeichnung and Belegnummer pass lengths of 50 and 20 in the fourth argument.
			// Non-string columns pass 0 in that position.
			objInfo.AddColumn("Belegbezeichnung",5,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Belegnummer",6,false,20,true,false,false,false,false,false,false,false,typeof(string));
			// Belegdatum is the only DateTime column of this table.
			objInfo.AddColumn("Belegdatum",7,false,0,true,false,false,false,false,false,false,false,typeof(DateTime));
			objInfo.AddColumn("Skonto",8,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Brutto",9,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Timestamp",10,true,0,false,false,false,true,false,false,false,false,typeof(byte[]));
			return objInfo;
		}

		/// <summary>
		/// Builds the widest layout in this class, KHKPJBelegePositionen, with 107 columns at
		/// ordinals 0 to 106. A column inserted in the middle shifts every later ordinal by one, so
		/// each later AddColumn call would have to be renumbered by hand.
		/// </summary>
		public static ITableInfo GetInfoPJBelegePositionen()
		{
			ITableInfo objInfo = new TableInfo("KHKPJBelegePositionen", true, true);
			// Only BelPosID, Erfassungstyp and Mandant carry the sixth argument here. BelID
			// follows at ordinal 3 with the fifth argument true instead, the opposite of its
			// setting in KHKPJBelege.
			objInfo.AddColumn("BelPosID",0,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Erfassungstyp",1,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Mandant",2,false,0,false,true,false,false,false,true,false,false,typeof(short));
			objInfo.AddColumn("BelID",3,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("VorPosID",4,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Index",5,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Position",6,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("PosType",7,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Status",8,false,0,true,false,false,false,false,false,false,false,typeof(short));
			// String lengths in this table vary by column. Artikelnummer uses 31, the three
			// Artikelgruppe columns use 15, the Sachkonto, Kostenstelle and Kostentraeger columns
			// use 20, and every unit column ending in Einheit or Basiseinheit uses 5.
			objInfo.AddColumn("Artikelnummer",9,false,31,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("AuspraegungID",10,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Artikelgruppe",11,false,15,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Hauptartikelgruppe",12,false,15,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Vaterartikelgruppe",13,false,15,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("StuecklistenTyp",14,false,0,true,false,false,false,false,false,false,false,typeof(short));
			// StuecklistenAndruck is a short passed with every flag false. EinzelpreisManuell,
			// RabattfaehigPos, RabattfaehigArtikel, IstGewaehrleistung, IstErledigt and
			// IstSkontierfaehig follow the same pattern. The other short columns of this table set
			// the fifth argument.
			objInfo.AddColumn("StuecklistenAndruck",15,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Nachweispflicht",16,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Bezeichnung1",17,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Bezeichnung2",18,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Lieferwoche",19,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Liefertermin",20,false,0,true,false,false,false,false,false,false,false,typeof(DateTime));
			objInfo.AddColumn("Steuercode",21,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Steuerperiode",22,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Steuerklasse",23,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Erloescode",24,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Wareneinsatzcode",25,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Warenbestandcode",26,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Sachkonto",27,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("SachkontoWZ",28,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("SachkontoWB",29,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Kostenstelle",30,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Kostentraeger",31,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Einzelpreis",32,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("EinzelpreisNks",33,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("EinzelpreisManuell",34,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("RabattfaehigPos",35,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("RabattfaehigArtikel",36,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Rabatt",37,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Rabattbetrag",38,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Gesamtpreis",39,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GesamtpreisIntern",40,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GesamtpreisInternBrutto",41,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GesamtpreisInternEW",42,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("IstGewaehrleistung",43,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("MittlererEK",44,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Roherloesberechnung",45,false,0,true,false,false,false,false,false,false,false,typeof(short));
			// Festpreis maps to int, unlike the decimal price columns around it.
			objInfo.AddColumn("Festpreis",46,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Roherloes",47,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Menge",48,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Mengeneinheit",49,false,5,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeArt",50,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("MengeBasis",51,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("MengeBasiseinheit",52,false,5,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeBasisNKS",53,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("MengeVKEinheit",54,false,5,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeVKUmrechnung",55,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("MengeVKBerechnung",56,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeVKDimensionen",57,false,50,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeVKNKS",58,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("MengeVPEinheit",59,false,5,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeVPUmrechnung",60,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("MengeVPNKS",61,false,0,true,false,false,false,false,false,false,false,typeof(short));
			// Dimensionstext heads the text columns passed with length 0 and the twelfth argument
			// true. The others are its HTML and RTF variants, the three Langtext columns, the
			// three ZubehoerText columns and Artikelmemo. No other column in this class sets the
			// twelfth argument.
			objInfo.AddColumn("Dimensionstext",62,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("DimensionstextHTML",63,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("DimensionstextRTF",64,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("Langtext",65,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("LangtextHTML",66,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("LangtextRTF",67,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("Preiseinheit",68,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("IstErledigt",69,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Seitenumbruch",70,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Provisionsfaehig",71,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Provisionssatz",72,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Provision",73,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Chargenpflicht",74,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Einzelgewicht",75,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Gesamtgewicht",76,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("MengeGPEinheit",77,false,5,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("MengeGPUmrechnung",78,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GrundpreisBasis",79,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("IstReserviert",80,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Variantendruck",81,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Artikelart",82,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("RessourcenRef",83,false,20,true,false,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("BildTan",84,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("FibuTanAZ",85,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Lagerplatzzuordnung",86,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("SaveStatus",87,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("ProjektEKBelPosID",88,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("GGBerechnet",89,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GGErfuelltProjekt",90,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("GGGeliefert",91,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("GGBestellt",92,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("UrsprungsID",93,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("ZubehoerKennung",94,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("ZubehoerText",95,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("ZubehoerTextHTML",96,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("ZubehoerTextRTF",97,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("ZubehoerID",98,false,0,true,false,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Artikelmemo",99,false,0,true,false,false,false,false,false,false,true,typeof(string));
			objInfo.AddColumn("MittlererEKManuell",100,false,0,false,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("Einzeleigenmasse",101,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Gesamteigenmasse",102,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("SCKennzeichen",103,false,0,true,false,false,false,false,false,false,false,typeof(short));
			objInfo.AddColumn("IstSkontierfaehig",104,false,0,false,false,false,false,false,false,false,false,typeof(short));
			// BezugPosition is an int passed with every flag false, like VorID in KHKPJBelege.
			objInfo.AddColumn("BezugPosition",105,false,0,false,false,false,false,false,false,false,false,typeof(int));
			// Timestamp takes ordinal 106, the last of the 107 registered columns.
			objInfo.AddColumn("Timestamp",106,true,0,false,false,false,true,false,false,false,false,typeof(byte[]));
			return objInfo;
		}

		/// <summary>
		/// Builds KHKPJBelegePositionenChargen. Its first seven columns all carry the sixth
		/// argument, which leaves Menge as the only column with the fifth argument true before
		/// Timestamp.
		/// </summary>
		public static ITableInfo GetInfoPJBelegePositionenChargen()
		{
			ITableInfo objInfo = new TableInfo("KHKPJBelegePositionenChargen", true, true);
			objInfo.AddColumn("BelPosID",0,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("BelPosStID",1,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("PlatzID",2,false,0,false,true,false,false,false,false,false,false,typeof(int));
			// Charge is the only string column in this class that carries the sixth argument, and
			// its length is 50.
			objInfo.AddColumn("Charge",3,false,50,false,true,false,false,false,false,false,false,typeof(string));
			objInfo.AddColumn("Erfassungstyp",4,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Mandant",5,false,0,false,true,false,false,false,true,false,false,typeof(short));
			// BestandsID is the last of the seven leading columns, at ordinal 6, directly after
			// Mandant.
			objInfo.AddColumn("BestandsID",6,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Menge",7,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Timestamp",8,true,0,false,false,false,true,false,false,false,false,typeof(byte[]));
			return objInfo;
		}

		/// <summary>
		/// Builds KHKPJBelegePositionenLager. Its five leading columns match those of the Chargen
		/// table by name, type and flags, but Charge and BestandsID are left out. It also adds
		/// MengeBasis beside Menge.
		/// </summary>
		public static ITableInfo GetInfoPJBelegePositionenLager()
		{
			ITableInfo objInfo = new TableInfo("KHKPJBelegePositionenLager", true, true);
			// BelPosID, BelPosStID, PlatzID, Erfassungstyp and Mandant take ordinals 0 to 4 here,
			// so PlatzID and the later leading columns sit at different ordinals than in the
			// Chargen table.
			objInfo.AddColumn("BelPosID",0,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("BelPosStID",1,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("PlatzID",2,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Erfassungstyp",3,false,0,false,true,false,false,false,false,false,false,typeof(int));
			objInfo.AddColumn("Mandant",4,false,0,false,true,false,false,false,true,false,false,typeof(short));
			// MengeBasis and Menge are both decimals with the fifth argument true. Here Menge is
			// at ordinal 6, while the Chargen table puts it at 7.
			objInfo.AddColumn("MengeBasis",5,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			objInfo.AddColumn("Menge",6,false,0,true,false,false,false,false,false,false,false,typeof(decimal));
			// Timestamp ends at ordinal 7, so this table registers eight columns.
			objInfo.AddColumn("Timestamp",7,true,0,false,false,false,true,false,false,false,false,typeof(byte[]));
			return objInfo;
		}
	}
}
