/*
 * Builds the column schemas of ten database tables. Each of the ten static methods creates a new
 * TableInfo from a table name and two true flags, adds its columns with AddColumn and returns it.
 * Every call returns a fresh instance, and the methods share no state and need no call order. The
 * second AddColumn argument numbers the columns from zero in call order with no gaps, and every
 * table ends with a Byte[] Timestamp column. Inserting or removing a column therefore means
 * renumbering the columns after it.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main {
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider {
		/// <summary>
		/// Describes tELBELORDatevExport as eighteen columns, ordinals 0 to 17. ConnID comes first,
		/// then fourteen String columns from Buchungsbetrag to Buchungsschluessel, then ReportTAN,
		/// Erstellungsdatum and Timestamp. Amounts, account numbers and Belegdatum are all typed
		/// String here, so values arrive as text. The number in the fourth argument differs per
		/// column: for example 12 for Buchungsbetrag, 4 for Belegdatum and 2 for
		/// Buchungsschluessel.
		/// </summary>
		public static ITableInfo GetInfoTempDatevExport() {
			ITableInfo tableInfo = new TableInfo("tELBELORDatevExport", true, true);
			// ConnID has false in the fifth argument, while every String column below has true.
			// ConnID is built this way in most tables here; the exceptions are
			// tELBELORDublettenAdressen and tELBELORIntrastatMeldung.
			tableInfo.AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Buchungsbetrag", 1, false, 12, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("GegenKto", 2, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegfeld1", 3, false, 12, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegfeld2", 4, false, 12, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegdatum", 5, false, 4, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Kto", 6, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KOST1", 7, false, 8, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KOST2", 8, false, 8, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("WKZ", 9, false, 8, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungstext", 10, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("BuchungsbetragBW", 11, false, 12, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("UStID", 12, false, 16, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("StSatz", 13, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungsschluessel", 14, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			// ReportTAN and Erstellungsdatum close the data columns of this table and of the next
			// two tables, each time just before Timestamp.
			tableInfo.AddColumn("ReportTAN", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Erstellungsdatum", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// In every table built here, Timestamp is the last column, typed Byte[], with the
			// third and eighth arguments true. No other column in these methods sets the eighth
			// argument. Its ordinal equals the column count minus one, so a new column placed
			// before it pushes it from 17 to 18.
			tableInfo.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Follows the same frame as the export table, with ConnID first and ReportTAN,
		/// Erstellungsdatum and Timestamp last. Its only other columns are Kennziff (9) and Text
		/// (40), giving six columns, ordinals 0 to 5.
		/// </summary>
		public static ITableInfo GetInfoTempDatevExportBeschriftungen() {
			ITableInfo tableInfo = new TableInfo("tELBELORDatevExportBeschriftungen", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Kennziff", 1, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Text", 2, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("ReportTAN", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Erstellungsdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds seventeen columns, ordinals 0 to 16. Several names match the export table but
		/// their types do not. Buchungsbetrag is Decimal here instead of String, and Belegdatum is
		/// a String with 10 in the fourth argument instead of 4. Copying rows between the two
		/// tables by column name therefore needs a conversion.
		/// </summary>
		public static ITableInfo GetInfoTempDatevFehlerprotokoll() {
			ITableInfo tableInfo = new TableInfo("tELBELORDatevFehlerprotokoll", true, true);
			tableInfo.AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Mandant sets the tenth argument to true. Every Mandant column in these methods does
			// so, and no other column does.
			tableInfo.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("TAN", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("KtoSoll", 3, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KtoHaben", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegdatum", 5, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegnummer", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungstext", 7, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungsbetrag", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Steuerart", 9, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Steuercode", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Fehler", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Warnung has false in the fifth argument, while Fehler and every other data column of
			// this table have true.
			tableInfo.AddColumn("Warnung", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Text", 13, false, 250, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("ReportTAN", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Erstellungsdatum", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds twenty-one columns, opening with an Int32 ID whose third, sixth and eleventh
		/// arguments are true. The same combination marks the ID of four other tables here, so
		/// ConnID moves to ordinal 1. The table holds two account pairs, DatevKto/DatevGegenKto and
		/// OLKto/OLGegenKto, all String with 15 in the fourth argument.
		/// </summary>
		public static ITableInfo GetInfoTempDatevImportProtokoll() {
			ITableInfo tableInfo = new TableInfo("tELBELORDatevImportProtokoll", true, true);
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Here Mandant has false in the fifth argument, unlike the Mandant of
			// tELBELORDatevFehlerprotokoll, which has true.
			tableInfo.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("SH", 3, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("DatevKto", 4, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("DatevGegenKto", 5, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("OLKto", 6, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("OLGegenKto", 7, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegfeld1", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungstext", 9, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			// Belegdatum is a DateTime in this table, whereas the two tables above store it as a
			// String.
			tableInfo.AddColumn("Belegdatum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Periode", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Umsatz", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Wkz", 13, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Skonto", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Imported is an Int16 with false in the fifth argument; the other data columns around
			// it have true.
			tableInfo.AddColumn("Imported", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Meldung", 16, false, 200, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("SitzungID", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("TAN", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("ZeilenNr", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds seventeen columns with the shared ID pattern at ordinal 0. Adresse is an Int32
		/// here, and ConnID carries true in the fifth argument, which sets it apart from ConnID in
		/// most other tables.
		/// </summary>
		public static ITableInfo GetInfoTempDublettenAdressen() {
			ITableInfo tableInfo = new TableInfo("tELBELORDublettenAdressen", true, true);
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			tableInfo.AddColumn("Adresse", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("ConnID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 3, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Name", 4, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("PLZ", 5, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Ort", 6, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Strasse", 7, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Hausnummer", 8, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Ansprechpartner", 9, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Telefon", 10, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Telefax", 11, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Mobilfunk", 12, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Vorwahl", 13, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Land", 14, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			// ELBELORTimestamp is a separate Byte[] column with 8 in the fourth argument and none
			// of the flags the Timestamp column at ordinal 16 carries. Keep the two apart when
			// editing.
			tableInfo.AddColumn("ELBELORTimestamp", 15, false, 8, true, false, false, false, false, false, false, false, typeof(System.Byte[]));
			tableInfo.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds eighteen columns using mostly the same names as tELBELORDublettenAdressen, but
		/// with different shapes. Adresse is a String (20) with false in the fifth argument. Name,
		/// Strasse and Ansprechpartner carry 5 in the fourth argument where the other table has
		/// 100. The value 100 appears instead on NormName, NormAnsprechpartner and NormStrasse.
		/// There is no Mandant column and no ELBELORTimestamp.
		/// </summary>
		public static ITableInfo GetInfoTempDublettenAdressenOnline() {
			ITableInfo tableInfo = new TableInfo("tELBELORDublettenAdressenOnline", true, true);
			// The same ID flags as in tELBELORDatevImportProtokoll and tELBELORDublettenAdressen,
			// at ordinal 0.
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Adresse", 2, false, 20, false, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Name", 3, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("PLZ", 4, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Ort", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Strasse", 6, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Hausnummer", 7, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Ansprechpartner", 8, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Telefon", 9, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Telefax", 10, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Mobilfunk", 11, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Vorwahl", 12, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("NormName", 13, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("NormAnsprechpartner", 14, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("NormStrasse", 15, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Land", 16, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Uses the tKHK name prefix, as tKHKGSProtokoll does, rather than tELBELOR. The table has
		/// no ID column. Its first two columns, ConnId and KnotenId, are the only ones here with
		/// the sixth argument true, which is the flag the ID columns also set. The name ConnId is
		/// spelled with a lowercase d, unlike ConnID elsewhere, and is passed as written.
		/// </summary>
		public static ITableInfo GetInfoTempGRPRessourcenbelegung() {
			ITableInfo tableInfo = new TableInfo("tKHKGRPRessourcenbelegung", true, true);
			tableInfo.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("KnotenId", 1, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Bezeichnung", 2, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Starttermin", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// Dauer is the only Double column in these methods. It, IstFixtermin, Status and
			// Sortierung have false in the fifth argument, while the date and text columns have
			// true.
			tableInfo.AddColumn("Dauer", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Double));
			tableInfo.AddColumn("Artikelnummer", 5, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Matchcode", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Liefertermin", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("IstFixtermin", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Fixtermin", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Status", 10, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Sortierung", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds sixteen columns. Its ID is flagged like an ordinary data column: the third, sixth
		/// and eleventh arguments are false and the fifth is true. So it does not share the ID
		/// pattern of the other tables, even though it sits at ordinal 0 with ConnID after it.
		/// </summary>
		public static ITableInfo GetInfoTempGSProtokoll() {
			ITableInfo tableInfo = new TableInfo("tKHKGSProtokoll", true, true);
			tableInfo.AddColumn("ID", 0, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("SollKto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("HabenKto", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Grund", 5, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Buchungstext", 6, false, 70, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("OPAusgleich", 7, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Wkz", 8, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Belegnummer", 9, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Betrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Klaerung", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("AEName1", 12, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("AEName2", 13, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Vwz", 14, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds twenty-two columns, ordinals 0 to 21. Mandant comes before the ID here, so the ID
		/// pattern sits at ordinal 1 and ConnID at 3. Adding columns at the front would shift all
		/// of these.
		/// </summary>
		public static ITableInfo GetInfoTempIntrastatMeldung() {
			ITableInfo tableInfo = new TableInfo("tELBELORIntrastatMeldung", true, true);
			tableInfo.AddColumn("Mandant", 0, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			tableInfo.AddColumn("Stapel", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("ConnID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Periode", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Artikel is the only String column in these methods with 0 in the fourth argument,
			// and the only column with the twelfth argument true.
			tableInfo.AddColumn("Artikel", 7, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("IstLandAlpha", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Land", 9, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("UrsprLand", 10, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Region", 11, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Geschaeftsart", 12, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Verkehrszweig", 13, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Warennummer", 14, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("StatVerfahren", 15, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			// Eigenmasse, Masseinheit, Rechnungsbetrag and StatWert are all Decimal, each with 0
			// in the fourth argument.
			tableInfo.AddColumn("Eigenmasse", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Masseinheit", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Rechnungsbetrag", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("StatWert", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// GG, like IstLandAlpha, is an Int16 with false in the fifth argument.
			tableInfo.AddColumn("GG", 20, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}

		/// <summary>
		/// The smallest schema here, with five columns: the shared ID pattern at ordinal 0, ConnID,
		/// Bereich and Meldung (100 each in the fourth argument), then Timestamp at ordinal 4.
		/// </summary>
		public static ITableInfo GetInfoTempKonsolidierungFehler() {
			ITableInfo tableInfo = new TableInfo("tELBELORKonsolidierungFehler", true, true);
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Bereich", 2, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Meldung", 3, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return tableInfo;
		}
	}
}
