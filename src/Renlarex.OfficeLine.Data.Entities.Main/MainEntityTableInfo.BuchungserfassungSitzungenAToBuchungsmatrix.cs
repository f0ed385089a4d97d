/*
 * Builds column metadata descriptors for eight database tables, one static factory per table. Each
 * factory creates a new TableInfo named "KHK" plus the suffix of its own method name. It then
 * appends the table's columns with consecutive positions starting at 0 and returns the descriptor.
 * Every call therefore yields a separate object, and the factories share no state and need no call
 * order. Every table ends with a Byte[] column named Timestamp, declared with the same arguments
 * each time.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;
using System.Resources;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Diese Metadatenklasse enthält Informationen zu den Entities, die im Datenzugriff definiert sind.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Describes the 13 columns of KHKBuchungserfassungSitzungenA, at positions 0 to 12. Unlike
		/// the TDiv tables it has no ID column. Sitzung and Mandant are its only columns whose
		/// sixth argument is true.
		/// </summary>
		public static ITableInfo GetInfoBuchungserfassungSitzungenA()
		{
			// Both boolean constructor arguments are true in all eight factories, so only the
			// table name differs between them.
			ITableInfo info = new TableInfo("KHKBuchungserfassungSitzungenA", true, true);
			// Sitzung is the only column in this file whose ninth argument is true. It also sets
			// the sixth argument, which is set on leading columns such as ID and Importdefinition
			// as well.
			info.AddColumn("Sitzung", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			// Every Mandant column in this file has its tenth argument true. Here, though, the
			// sixth argument is true and the fifth false, the reverse of the Mandant columns in
			// the TDiv tables and the journal.
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Typ", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// The fourth argument is nonzero only on string columns, for example 128 here, 50 for
			// Bezeichnung and 20 for Belegnummer. Numeric, date and binary columns pass 0.
			info.AddColumn("Benutzer", 4, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Bezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Buchungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Journal", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Dialog", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Datum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("JournalAlt", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Every Timestamp column sits at the last position and is the only kind of column with
			// its eighth argument true. Its third argument is also true, which elsewhere holds
			// only for ID columns.
			info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungserfassungTDiv with eight columns, at positions 0 to 7.
		/// GetInfoBuchungserfassungTDivA differs from this layout only by one inserted column. A
		/// column change made here and not in the sibling TDiv methods leaves the three layouts out
		/// of step.
		/// </summary>
		public static ITableInfo GetInfoBuchungserfassungTDiv()
		{
			ITableInfo info = new TableInfo("KHKBuchungserfassungTDiv", true, true);
			// ID uses the same arguments in every table that has one: the third, sixth and
			// eleventh arguments are true and the fourth is 0.
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// IstSoll passes false as its fifth argument, unlike the Tan, KstStelle and Betrag
			// columns around it, which pass true.
			info.AddColumn("IstSoll", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("KstStelle", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KstTraeger", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Betrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungserfassungTDivA, which has the TDiv columns plus TanArchiv, nine
		/// columns in all at positions 0 to 8.
		/// </summary>
		public static ITableInfo GetInfoBuchungserfassungTDivA()
		{
			ITableInfo info = new TableInfo("KHKBuchungserfassungTDivA", true, true);
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Inserting TanArchiv at 3 shifts every later position by one: IstSoll goes from 3 to
			// 4, KstStelle from 4 to 5, KstTraeger from 5 to 6, Betrag from 6 to 7 and Timestamp
			// from 7 to 8. Positions stay consecutive only if any new column gets the same
			// renumbering.
			info.AddColumn("TanArchiv", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("IstSoll", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("KstStelle", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KstTraeger", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Betrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// This variant has the same columns as the split table, so IstSoll is at 3 and Timestamp
		/// at 7.
		/// </summary>
		public static ITableInfo GetInfoBuchungserfassungTDivBG()
		{
			// The name passed here is what tells this descriptor apart from the one returned by
			// GetInfoBuchungserfassungTDiv.
			ITableInfo info = new TableInfo("KHKBuchungserfassungTDivBG", true, true);
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("IstSoll", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("KstStelle", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KstTraeger", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Betrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungsimport with eight columns, at positions 0 to 7 and with no ID
		/// column. Importdefinition is its only column with the sixth argument true.
		/// </summary>
		public static ITableInfo GetInfoBuchungsimport()
		{
			ITableInfo info = new TableInfo("KHKBuchungsimport", true, true);
			// Importdefinition is declared with length argument 50 and identical flags both here
			// and at position 0 of KHKBuchungsimportSpalten.
			info.AddColumn("Importdefinition", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Spaltentitel", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Spaltentrennzeichen", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Textbegrenzungszeichen and Dezimaltrennzeichen are strings with length argument 1,
			// whereas Spaltentrennzeichen is declared as Int32.
			info.AddColumn("Textbegrenzungszeichen", 3, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Dezimaltrennzeichen", 4, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Format", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Oem2Ansi", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungsimportSpalten with eight columns, at positions 0 to 7. It starts
		/// with the same Importdefinition column as KHKBuchungsimport.
		/// </summary>
		public static ITableInfo GetInfoBuchungsimportSpalten()
		{
			ITableInfo info = new TableInfo("KHKBuchungsimportSpalten", true, true);
			info.AddColumn("Importdefinition", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			// Spalte also sets the sixth argument, so this table has two such columns where
			// KHKBuchungsimport has one.
			info.AddColumn("Spalte", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Feldname", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Bezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Datentyp", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Laenge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Pflichtfeld", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungsjournal, the widest table in this file, with 39 columns at
		/// positions 0 to 38. Timestamp therefore lands at 38.
		/// </summary>
		public static ITableInfo GetInfoBuchungsjournal()
		{
			ITableInfo info = new TableInfo("KHKBuchungsjournal", true, true);
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Tan", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Mandant sits at position 2 here, after Tan, rather than at 1 as in the TDiv tables.
			// Code that reads columns by position cannot assume one layout across these tables.
			info.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Journal", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Periode", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Kto", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KtoTyp", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("GegenKto", 8, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("GegenKtoTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Anlagenbuchung", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Automatikbuchung", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Steuerbuchung", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Buchungsdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Buchungstext", 14, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// Buchungsmemo is the only string column in this file with a length argument of 0. It
			// is also the only column whose twelfth argument is true.
			info.AddColumn("Buchungsmemo", 15, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Belegdatum", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Belegnummer", 17, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Steuerart", 18, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Steuercode", 19, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			// SteuerEw through SaldovortragFw form four Ew/Fw pairs of Decimal columns, all
			// declared with identical arguments.
			info.AddColumn("SteuerEw", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SteuerFw", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SollEw", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SollFw", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("HabenEw", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("HabenFw", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SaldovortragEw", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SaldovortragFw", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("WKz", 28, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Druckstatus", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Sammelbuchung", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("IstAusgeziffert", 31, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("JournalAlt", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("PositionAlt", 33, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("EULand", 34, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("EUUStID", 35, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("EUDreiecksgeschaeft", 36, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("SDivID", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// With 38 data columns before it, Timestamp takes position 38.
			info.AddColumn("Timestamp", 38, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}

		/// <summary>
		/// Describes KHKBuchungsmatrix with 15 columns, at positions 0 to 14 and with no ID column.
		/// </summary>
		public static ITableInfo GetInfoBuchungsmatrix()
		{
			ITableInfo info = new TableInfo("KHKBuchungsmatrix", true, true);
			// SollKto, SollArt, HabenKto and HabenArt are string columns with length argument 2
			// and the sixth argument true.
			info.AddColumn("SollKto", 0, false, 2, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("SollArt", 1, false, 2, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("HabenKto", 2, false, 2, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("HabenArt", 3, false, 2, false, true, false, false, false, false, false, false, typeof(System.String));
			// OpEingabe and Saldovortrag also set the sixth argument, which gives this table six
			// such columns. The neighbouring Int16 columns OpVzt and Summenvortrag do not set it.
			info.AddColumn("OpEingabe", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("OpVzt", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Saldovortrag", 6, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Summenvortrag", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Steuerauswahl", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Steuervorschlag", 9, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Anlagenbuchungen", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Beschreibung", 11, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Benutzermeldung", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Buchungstext", 13, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// Timestamp closes the list at 14, one past the last data column at 13, as it does in
			// every other factory here.
			info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

			return info;
		}
	}
}
