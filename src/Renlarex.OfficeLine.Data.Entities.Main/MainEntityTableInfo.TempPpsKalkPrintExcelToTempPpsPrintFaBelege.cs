/*
 * Builds schema descriptions for eleven tables named tKHKPps…, each static method creating a fresh
 * TableInfo, registering its columns through AddColumn and returning it as ITableInfo. The methods
 * share no state, so they can be called in any order and as often as needed, and every call yields
 * a separate object. Every table has a ConnId or ConnID column, which comes first everywhere
 * except tKHKPpsPrintFaAgPos, where Mandant precedes it. Every table ends with a byte[] Timestamp
 * column. The second AddColumn argument is an ordinal that counts up from 0 in the order columns
 * are added, so inserting a column means renumbering every column after it.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;
namespace Renlarex.OfficeLine.Data.Entities.Main
{
public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
{
/// <summary>
/// Describes tKHKPpsKalkPrintExcel with 25 columns, ordinals 0 to 24. Quantity, price, cost and
/// surcharge columns such as Menge, Einzelpreis, Kosten, Zuschlag and Gesamtpreis are declared as
/// strings of length 20, not as numeric types, while Nachkommastellen is a short, so values arrive
/// here as text.
/// </summary>
public static ITableInfo GetInfoTempPpsKalkPrintExcel()
		{
			// Every method in this file passes the table name followed by true, true to the
			// TableInfo constructor.
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkPrintExcel", true, true);
			// ConnId and ID are the only columns in this table with true as the sixth argument;
			// every column from Position through Stillstand has true as the fifth argument
			// instead.
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Position", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Bezeichnung", 3, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Platzhalterwert", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Wert", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Ressourcenummer allows 31 characters here, while the similar RessourceNummer in
			// tKHKPpsPrintFaAgPos allows 255.
			tableInfo.AddColumn("Ressourcenummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungId", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Variantentext", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Fremdfertiger", 10, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("FfMatchcode", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Menge", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Nachkommastellen", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Zeit", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mengeneinheit", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Einzelpreis", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("EinzelpreisLohn", 17, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kosten", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ZuschlagProz", 19, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Zuschlag", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Gesamtpreis", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Dimensionstext is the only string column here with length 0, and the only column
			// with true as the last boolean argument; the same pairing appears for Dimensionstext
			// in two other tables in this file.
			tableInfo.AddColumn("Dimensionstext", 22, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Stillstand", 23, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			// Timestamp differs from all other columns by having true as the third and eighth
			// arguments; this pattern repeats as the last column of every table in the file.
			tableInfo.AddColumn("Timestamp", 24, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkPrintKopf with 19 columns, ordinals 0 to 18. Unlike the Excel
		/// table, Kalkulationsmenge is a double rather than text.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkPrintKopf()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkPrintKopf", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// ObjektId shares false in the fifth argument with ConnId and ID but not their true in
			// the sixth, which sets it apart from the two columns before it.
			tableInfo.AddColumn("ObjektId", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Objekttyp", 3, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulation", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationsdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Bearbeiter", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationsschema", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationstyp", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationslabel", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// Artikelnummer allows 100 characters here, while tKHKPpsKalkRessourcenliste and
			// tKHKPpsKalkVergleichPrintKopf declare it with length 31.
			tableInfo.AddColumn("Artikelnummer", 10, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungId", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Variante", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Matchcode", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Variantentext", 14, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("BelId", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Preisbasis", 16, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationsmenge", 17, false, 0, true, false, false, false, false, false, false, false, typeof(double));
			tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkPrintMain, the smallest table here, with five columns, ordinals 0
		/// to 4. This table spells its second column Id, whereas the other tables in the file use
		/// ID.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkPrintMain()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkPrintMain", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// PrintPosType and FormFeed are shorts with false as the fifth argument, unlike the
			// descriptive columns of the other Kalk print tables, which carry true there.
			tableInfo.AddColumn("PrintPosType", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("FormFeed", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkPrintPos with eight columns. Position, Bezeichnung, Platzhalterwert
		/// and Wert repeat the types and lengths used in the Excel table (int, 100, 20, 20), but at
		/// ordinals one higher, because ObjektId sits at ordinal 2.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkPrintPos()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkPrintPos", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ObjektId", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Bezeichnung", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Platzhalterwert", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Wert", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkRessourcenliste with six columns and no ID column. Four columns
		/// carry true as the sixth argument: ConnId, Artikelnummer, AuspraegungId and Variante.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkRessourcenliste()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkRessourcenliste", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Variante", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// Ebene is the only int here outside the columns flagged in the sixth argument.
			tableInfo.AddColumn("Ebene", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkVergleichPrintKopf with 11 columns and no ID column. ConnId is the
		/// only column with true as the sixth argument.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkVergleichPrintKopf()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkVergleichPrintKopf", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Datum", 1, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Bearbeiter", 2, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kalkulationsschema", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Variante", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Matchcode", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("BelId", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// IstMenge is text of length 20, matching how the Excel table declares Menge rather
			// than the double Kalkulationsmenge in the Kopf table.
			tableInfo.AddColumn("IstMenge", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Preisbasis", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsKalkVergleichPrintPos with nine columns. Parameter and value come in a
		/// VK pair and an NK pair, followed by Differenz, and all five of these are strings of
		/// length 20.
		/// </summary>
		public static ITableInfo GetInfoTempPpsKalkVergleichPrintPos()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsKalkVergleichPrintPos", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Bezeichnung", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ParameterVK", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("WertVK", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ParameterNK", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("WertNK", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Differenz", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsLeistungslohn with 15 columns. The connection column is spelled ConnID
		/// here, unlike ConnId in the Kalk tables. Each name string is passed exactly as written.
		/// </summary>
		public static ITableInfo GetInfoTempPpsLeistungslohn()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsLeistungslohn", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// ConnID and Position are the columns with true as the sixth argument.
			// Mitarbeiternummer through Arbeitsplatznummer have false as the fifth argument, and
			// Menge through ZeitlohnStd have true there.
			tableInfo.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Mitarbeiternummer", 2, false, 31, false, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("DatumStart", 3, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("DatumEnde", 4, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("BelID", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("BelPosID", 6, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Arbeitsplatznummer", 7, false, 31, false, false, false, false, false, false, false, false, typeof(string));
			// Menge, Stundensatz, LeistlohnStd and ZeitlohnStd are decimals here, unlike the
			// text-typed amounts of the Kalk print tables.
			tableInfo.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Matchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Name", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Stundensatz", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("LeistlohnStd", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("ZeitlohnStd", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsMitarbeiterBuchungen with 12 columns. ConnID, Mandant and ID each carry
		/// true as the sixth argument.
		/// </summary>
		public static ITableInfo GetInfoTempPpsMitarbeiterBuchungen()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsMitarbeiterBuchungen", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Mandant is a short with true as the tenth argument. That flag appears only on
			// Mandant columns, which occur in three tables in this file.
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("ID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("RueckmeldungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("DatumStart", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("DatumEnde", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Auftrag", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// Dimensionstext repeats the length 0 and last-argument true combination seen in
			// tKHKPpsKalkPrintExcel.
			tableInfo.AddColumn("Dimensionstext", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("FertigungMenge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("VorgabeZeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsPrintFaAgPos with 13 columns. Mandant takes ordinal 0 and ConnID takes
		/// ordinal 1, the reverse of the usual order in this file.
		/// </summary>
		public static ITableInfo GetInfoTempPpsPrintFaAgPos()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsPrintFaAgPos", true, true);
			tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Position is a short here, while the other tables declare Position as int.
			tableInfo.AddColumn("Position", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// BelID has false as the sixth argument in this table, while BelPosID and BelPosIDAG
			// have true, together with Mandant and ConnID.
			tableInfo.AddColumn("BelID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("BelPosID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("BelPosIDAG", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("RessourceNummer", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("RessourceTyp", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			// PositionExtern and PositionIntern are ints with true as the fifth argument, placed
			// after Dimensionstext and before Timestamp.
			tableInfo.AddColumn("PositionExtern", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PositionIntern", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		/// <summary>
		/// Describes tKHKPpsPrintFaBelege with six columns. ConnID, BelID and Mandant carry true as
		/// the sixth argument, and Mandant also has the tenth-argument flag found on the other
		/// Mandant columns.
		/// </summary>
		public static ITableInfo GetInfoTempPpsPrintFaBelege()
		{
			ITableInfo tableInfo = new TableInfo("tKHKPpsPrintFaBelege", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Verursacher and Hauptverursacher are strings of up to 50 characters, with true as
			// the fifth argument.
			tableInfo.AddColumn("Verursacher", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Hauptverursacher", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
}
}
