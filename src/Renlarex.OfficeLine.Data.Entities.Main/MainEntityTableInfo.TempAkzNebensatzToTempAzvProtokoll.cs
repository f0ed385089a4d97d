/*
 * Builds the column layouts of seven tELBELOR temporary tables, one static factory method per
 * table in this part of MainEntityTableInfo. Each method creates a new TableInfo under the table's
 * name with the same two true flags. It then adds every column with its position, flags and CLR
 * type in ascending position order, and returns the result. The methods share no state and none
 * calls another, so they can run in any order and each call yields a separate object. String
 * columns carry a nonzero fourth argument, all other types carry zero, and every layout ends with
 * a byte[] Timestamp column.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		#region GetInfoTempAkzNebensatz
		/// <summary>
		/// Layout of the temporary table tELBELORAkzNebensatz. Column positions run 0 to 12 without
		/// gaps, so a new column must take the next free position, before or after Timestamp, and
		/// every later position has to move with it.
		/// </summary>
		public static ITableInfo GetInfoTempAkzNebensatz()
		{
			// Both true arguments after the table name match those in all seven layouts of this
			// file.
			ITableInfo tableInfo = new TableInfo("tELBELORAkzNebensatz", true, true);
			// ID is the one column of this layout that sets the sixth argument. It also sets the
			// third, as Timestamp does, and the eleventh, the same combination ID uses at position
			// 6 of tELBELORAnlagenAfA.
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("KtoKo", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Akz", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("WKz", 4, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			// Mandant sets the tenth argument. Across this file only Mandant here and Mandant in
			// tELBELORArtikelPlanungPerioden set it.
			tableInfo.AddColumn("Mandant", 5, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Tan", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Periode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Betrag", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Belegnummer", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Belegdatum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			// Buchungstext allows 255 characters here but 50 in tELBELORAnlagenAfA, so text moved
			// from this table into that one must fit the smaller size.
			tableInfo.AddColumn("Buchungstext", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// Timestamp is built the same way in every layout of this file: byte[] type, third and
			// eighth arguments set, fifth cleared, always last. Its positions are 12, 16, 8, 20,
			// 5, 39 and 7 in the order the methods appear.
			tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempAnlagenAfA
		/// <summary>
		/// Layout of tELBELORAnlagenAfA. Positions 0 to 6 all set the sixth argument, so the
		/// composite of ConnID, SammelKto, Anlage, Bewegungsart, Kostenstelle, Kostentraeger and ID
		/// is declared first. The unflagged data columns follow from position 7.
		/// </summary>
		public static ITableInfo GetInfoTempAnlagenAfA()
		{
			// The first seven columns here set the sixth argument and leave the fifth false. Every
			// data column after them does the reverse, setting the fifth and leaving the sixth
			// false.
			ITableInfo tableInfo = new TableInfo("tELBELORAnlagenAfA", true, true);
			// ConnID opens the flagged group here, while in tELBELORAnlagenspiegel it closes that
			// group at position 3.
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("SammelKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anlage", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bewegungsart", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Kostenstelle", 4, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kostentraeger", 5, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			// ID is the last member of the flagged group and sits at position 6, not 0. It is the
			// only column in this layout with the eleventh argument set, as ID also is in
			// tELBELORAkzNebensatz.
			tableInfo.AddColumn("ID", 6, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			// AnlageBezeichnung allows 50 characters, the same size as BezAnlage in
			// tELBELORAnlagenspiegel, so values of one fit the other.
			tableInfo.AddColumn("AnlageBezeichnung", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SammelKtoBezeichnung", 8, false, 90, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AfAKto", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Journal", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Belegnummer", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Buchungstext", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Betrag", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("BetragKalk", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Action is the last data column, at position 15. With Timestamp at 16 the layout
			// holds 17 columns.
			tableInfo.AddColumn("Action", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempAnlagenAfAMinMax
		/// <summary>
		/// Layout of tELBELORAnlagenAfAMinMax. ConnID and Anlage set the sixth argument. Each AfA
		/// figure comes as a Min, plain and Max decimal triple, once for PlanAfA and once for
		/// SonderAfA.
		/// </summary>
		public static ITableInfo GetInfoTempAnlagenAfAMinMax()
		{
			ITableInfo tableInfo = new TableInfo("tELBELORAnlagenAfAMinMax", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Anlage has size 20 here, the same as Anlage in tELBELORAnlagenAfA and
			// tELBELORAnlagenspiegel.
			tableInfo.AddColumn("Anlage", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			// In each triple the Min column sits one position before the plain column and the Max
			// column one after. For example, MinPlanAfA, PlanAfA and MaxPlanAfA take 2, 3 and 4,
			// and the SonderAfA triple takes 5, 6 and 7.
			tableInfo.AddColumn("MinPlanAfA", 2, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("PlanAfA", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("MaxPlanAfA", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("MinSonderAfA", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("SonderAfA", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("MaxSonderAfA", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp at position 8 makes this a nine-column layout.
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempAnlagenspiegel
		/// <summary>
		/// Layout of tELBELORAnlagenspiegel. Kto, Anlage, Jahr and ConnID set the sixth argument.
		/// Here ConnID sits at position 3 rather than 0, so positions cannot be assumed to start
		/// with ConnID.
		/// </summary>
		public static ITableInfo GetInfoTempAnlagenspiegel()
		{
			ITableInfo tableInfo = new TableInfo("tELBELORAnlagenspiegel", true, true);
			// Kto has size 20, the same as SammelKto in tELBELORAnlagenAfA.
			tableInfo.AddColumn("Kto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anlage", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Jahr", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// ConnID is the last of the four columns setting the sixth argument, so the data
			// columns begin at position 4 with BezFestkonto.
			tableInfo.AddColumn("ConnID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// BezFestkonto allows 40 characters, while SammelKtoBezeichnung in tELBELORAnlagenAfA
			// allows 90. Values copied between the two must fit the smaller size.
			tableInfo.AddColumn("BezFestkonto", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("BezAnlage", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// From AfAAusRechtsnachfolge at 6 to AfAUmbuchung at 19 every column is a decimal with
			// the fifth argument set, which is 19 − 6 + 1 = 14 columns.
			tableInfo.AddColumn("AfAAusRechtsnachfolge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Anschaffungskosten", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("AnschaffungskostenEnde", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Zugang", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Abgang", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Umbuchung", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Zuschreibung", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("kumAfABeginn", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("kumAfA", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Restbuchwert", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("kumRestbuchwert", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("AfA", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("AfAAbgang", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("AfAUmbuchung", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp at position 20 gives this layout 21 columns, the second largest in this
			// file after tELBELORArtikelPlanungPrint.
			tableInfo.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempArtikelPlanungPerioden
		/// <summary>
		/// Layout of tELBELORArtikelPlanungPerioden. ConnID, PlanID, Datum and Mandant all set the
		/// sixth argument. Periode is a 12-character string, which matches the size of the Bez1 to
		/// Bez16 columns in the print layout.
		/// </summary>
		public static ITableInfo GetInfoTempArtikelPlanungPerioden()
		{
			ITableInfo tableInfo = new TableInfo("tELBELORArtikelPlanungPerioden", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PlanID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			// Mandant sets both the sixth and the tenth argument here, while in
			// tELBELORAkzNebensatz it sets only the tenth.
			tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Periode", 4, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			// With Periode as the one data column at position 4, Timestamp lands at 5, giving the
			// smallest layout in this file with six columns.
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempArtikelPlanungPrint
		/// <summary>
		/// Layout of tELBELORArtikelPlanungPrint. Only ConnID and PosID set the sixth argument;
		/// PlanID and PlanPosID are plain data columns here.
		/// </summary>
		public static ITableInfo GetInfoTempArtikelPlanungPrint()
		{
			// This layout holds 40 columns at positions 0 to 39. Two columns set the sixth
			// argument, five plain data columns follow, then sixteen decimal PeriodeN columns,
			// sixteen string BezN columns and Timestamp: 2 + 5 + 16 + 16 + 1 = 40.
			ITableInfo tableInfo = new TableInfo("tELBELORArtikelPlanungPrint", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PlanID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PlanPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Artikelnummer has size 31, unlike the 20 used by KtoKo, Anlage, Belegnummer and the
			// other account and number columns of this file.
			tableInfo.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Druckseite", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// PeriodeN sits at position N + 6, so Periode1 is at 7 and Periode16 at 22.
			tableInfo.AddColumn("Periode1", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode2", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode3", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode4", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode5", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode6", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode7", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode8", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode9", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode10", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode11", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode12", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode13", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode14", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode15", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Periode16", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// BezN sits at position N + 22, so Bez1 is at 23 and Bez16 at 38. Each PeriodeN and
			// BezN pair is sixteen positions apart.
			tableInfo.AddColumn("Bez1", 23, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez2", 24, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez3", 25, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez4", 26, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez5", 27, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez6", 28, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez7", 29, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez8", 30, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez9", 31, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez10", 32, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez11", 33, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez12", 34, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez13", 35, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez14", 36, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez15", 37, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bez16", 38, false, 12, true, false, false, false, false, false, false, false, typeof(string));
			// Timestamp follows Bez16 at 39, so a column inserted anywhere before it moves
			// Timestamp up by one.
			tableInfo.AddColumn("Timestamp", 39, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

		#region GetInfoTempAzvProtokoll
		/// <summary>
		/// Layout of tELBELORAzvProtokoll. No column sets the sixth argument, so this layout
		/// declares no key columns.
		/// </summary>
		public static ITableInfo GetInfoTempAzvProtokoll()
		{
			// Here every column leaves the sixth argument false. ConnID, Tan, SatzNr and Fehler
			// also leave the fifth false, so only KtoKo, OpNr and SatzArt set it.
			ITableInfo tableInfo = new TableInfo("tELBELORAzvProtokoll", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Tan", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("KtoKo", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("OpNr", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// SatzArt has size 1, the smallest nonzero size in this file; WKz in
			// tELBELORAkzNebensatz is next with 3.
			tableInfo.AddColumn("SatzArt", 4, false, 1, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SatzNr", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			// Fehler has size 768, the largest in this file, well above the 255 of Buchungstext in
			// tELBELORAkzNebensatz.
			tableInfo.AddColumn("Fehler", 6, false, 768, false, false, false, false, false, false, false, false, typeof(string));
			// Timestamp at position 7 makes this an eight-column layout.
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
		#endregion

	}
}
