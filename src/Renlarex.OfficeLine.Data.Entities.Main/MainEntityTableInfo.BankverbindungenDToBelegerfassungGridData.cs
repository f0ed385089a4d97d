/*
 * Builds fixed descriptions of database tables, one static method per table, each creating a
 * TableInfo from a table name and then registering the table's columns through AddColumn in order.
 * The methods share no state: each call builds a new TableInfo, fills it and returns it as
 * ITableInfo, so callers may invoke them in any order and as often as they like. Each AddColumn
 * call passes the column name, a position that starts at 0 and rises by one per call, a set of
 * boolean flags, a number that is nonzero for most string columns, and the column's CLR type.
 * Every table ends with a Timestamp column of type byte[], and it is the only column that sets the
 * third and eighth flags.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes ELBELORBankverbindungenD with 40 columns at positions 0 to 39. It holds every
        /// column of GetInfoBankverbindungenL plus ten more, but the shared columns do not keep the
        /// same positions or numbers in both tables. Code that moves values between the two tables
        /// must therefore match columns by name, not by index.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungenD()
        {
            // The two true arguments after the name are the same in every method of this class;
            // only the table name changes from table to table.
            TableInfo info = new TableInfo("ELBELORBankverbindungenD", true, true);
            // ID and Mandant are the only columns here that set the sixth flag. ID also sets the
            // ninth flag. Wherever the ninth flag appears in this class, it is on a single int
            // column of that table.
            info.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // Mandant is a short and sets the tenth flag, as does every Mandant column in this
            // class.
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Adresse", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Zahlung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Lastschrift", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Attribut", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // String columns pass a nonzero fourth argument. Matchcode gets 60 here but 40 in the
            // L table, so the same name does not mean the same number.
            info.AddColumn("Matchcode", 6, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            // Bemerkung sits at position 7 here but at 26 in the L table, which shifts every later
            // shared column by one. For example, Konto is 8 here and 7 there.
            info.AddColumn("Bemerkung", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Konto", 8, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BLZ", 9, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            // IBAN, Entgeltregelung, Transaktionsart, Kontoinhaber, MatchcodeIban, the four
            // Kontoinhaber address columns and NameOptional are the ten columns this table has and
            // the L table lacks. This accounts for 40 columns against 30.
            info.AddColumn("IBAN", 10, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Institut", 11, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lastschriftkennzeichen", 12, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Swift", 13, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Institut2", 14, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Strasse", 15, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ort", 16, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Laenderschluessel", 17, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Zahlungsart", 18, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode1", 19, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode2", 20, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode3", 21, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode4", 22, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungszusatz", 23, false, 25, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ordervermerk1", 24, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ordervermerk2", 25, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostenverrechnung", 26, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BuBaMeldung", 27, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            // ZahlungStandard and LastschriftStandard are shorts with the fifth flag cleared, like
            // Zahlung and Lastschrift. Entgeltregelung and Transaktionsart, the two shorts that
            // follow, set it.
            info.AddColumn("ZahlungStandard", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("LastschriftStandard", 29, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Entgeltregelung", 30, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Transaktionsart", 31, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Kontoinhaber", 32, false, 27, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MatchcodeIban", 33, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KontoinhaberStrasse", 34, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KontoinhaberPlz", 35, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KontoinhaberOrt", 36, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KontoinhaberLand", 37, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("NameOptional", 38, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp passes 0 as the fourth argument, as every non-string column does. Besides
            // the third and eighth flags, it leaves the fifth flag cleared.
            info.AddColumn("Timestamp", 39, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBankverbindungenL with 30 columns at positions 0 to 29. All of them
        /// also appear in GetInfoBankverbindungenD, in a different order. Because Bemerkung moves
        /// down to position 26 here, the positions of most shared columns differ between the two
        /// tables.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungenL()
        {
            TableInfo info = new TableInfo("ELBELORBankverbindungenL", true, true);
            info.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Adresse", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Zahlung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Lastschrift", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Attribut", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Matchcode passes 40 here, against 60 in the D table.
            info.AddColumn("Matchcode", 6, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Konto", 7, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BLZ", 8, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Institut", 9, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lastschriftkennzeichen", 10, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Swift", 11, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Institut2", 12, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Strasse", 13, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ort", 14, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Laenderschluessel", 15, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Zahlungsart", 16, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode1", 17, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode2", 18, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode3", 19, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungscode4", 20, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Weisungszusatz", 21, false, 25, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ordervermerk1", 22, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ordervermerk2", 23, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostenverrechnung", 24, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BuBaMeldung", 25, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            // Bemerkung follows BuBaMeldung here, so ZahlungStandard and LastschriftStandard land
            // at 27 and 28, against 28 and 29 in the D table.
            info.AddColumn("Bemerkung", 26, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ZahlungStandard", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("LastschriftStandard", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 29, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes an import definition with eight columns. Only Importdefinition sets the sixth
        /// flag, and it is a string with fourth argument 50. GetInfoBankverbindungsimportSpalten
        /// declares its first column with the same name, number, flags and type.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungsimport()
        {
            TableInfo info = new TableInfo("ELBELORBankverbindungsimport", true, true);
            info.AddColumn("Importdefinition", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Spaltentitel", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Spaltentrennzeichen is an int and passes 0 as the fourth argument.
            // Textbegrenzungszeichen and Dezimaltrennzeichen are strings that pass 1.
            info.AddColumn("Spaltentrennzeichen", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Textbegrenzungszeichen", 3, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Dezimaltrennzeichen", 4, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Format", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Oem2Ansi and Spaltentitel are shorts with the fifth flag cleared, unlike Format,
            // which sets it.
            info.AddColumn("Oem2Ansi", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes the per-column rows of an import definition. Importdefinition repeats the
        /// header table's column exactly, and Spalte adds a second column with the sixth flag set,
        /// so two columns here carry that flag.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungsimportSpalten()
        {
            TableInfo info = new TableInfo("ELBELORBankverbindungsimportSpalten", true, true);
            info.AddColumn("Importdefinition", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Spalte", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Feldname", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Laenge is a short data column of this table. The fourth AddColumn argument it passes
            // is still 0, as for every short.
            info.AddColumn("Datentyp", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Laenge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Pflichtfeld clears the fifth flag, while Feldname, Bezeichnung, Datentyp and Laenge
            // set it.
            info.AddColumn("Pflichtfeld", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBatches with 19 columns at positions 0 to 18. ID sets the sixth flag
        /// but not the ninth, unlike ID in the two Bankverbindungen tables. Mandant sets only the
        /// tenth flag, not the sixth, which makes it the only Mandant column in this class without
        /// the sixth flag.
        /// </summary>
        public static ITableInfo GetInfoBatches()
        {
            TableInfo info = new TableInfo("ELBELORBatches", true, true);
            info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("App", 1, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("StartMode", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // ScheduledStartTime clears the fifth flag, while ActualStartTime and EndTime set it.
            // All three DateTime columns pass 0 as the fourth argument.
            info.AddColumn("ScheduledStartTime", 3, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("ActualStartTime", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("EndTime", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Mandant", 6, false, 0, false, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Geschaeftsjahr", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegdatum", 8, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            // Typename, Description and Benutzer are strings with the fifth flag cleared. Most
            // string columns in this class set it.
            info.AddColumn("Typename", 9, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            // ControlValues, Protokoll, Errors and Args are the only strings in this table that
            // pass 0 as the fourth argument. They are also the only columns here that set the
            // twelfth flag. NodeTree in GetInfoBelegeImportFehler is the one other column in the
            // class with this combination.
            info.AddColumn("ControlValues", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Protokoll", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Errors", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // State and Priority are ints with the fifth flag cleared, like StartMode and
            // Geschaeftsjahr.
            info.AddColumn("State", 13, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Description", 14, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Priority", 15, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Args", 16, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Benutzer", 17, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes a three-column table. VerursacherTyp is a short that sets the sixth flag, and
        /// Bezeichnung is a string with fourth argument 50 and the fifth flag cleared.
        /// </summary>
        public static ITableInfo GetInfoBedarfverursachertypen()
        {
            TableInfo info = new TableInfo("ELBELORBedarfverursachertypen", true, true);
            info.AddColumn("VerursacherTyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Bezeichnung", 1, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegartenAdressen. Only Kennzeichen, a short, sets the sixth flag. The
        /// table has no Mandant column, so the tenth flag appears nowhere in it.
        /// </summary>
        public static ITableInfo GetInfoBelegartenAdressen()
        {
            TableInfo info = new TableInfo("ELBELORBelegartenAdressen", true, true);
            info.AddColumn("Kennzeichen", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Bezeichnung, Bereich and Applikation all set the fifth flag and pass 50, 35 and 20
            // as the fourth argument.
            info.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bereich", 2, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Applikation", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegartenWorkflow. Apart from Timestamp, every column sets the sixth
        /// flag: two strings with fourth argument 3, Mandant, and Erfassungstyp. The table has no
        /// other data columns.
        /// </summary>
        public static ITableInfo GetInfoBelegartenWorkflow()
        {
            TableInfo info = new TableInfo("ELBELORBelegartenWorkflow", true, true);
            info.AddColumn("Belegart", 0, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Folgebelegart", 1, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant sits at position 2 here rather than 1, and it sets both the sixth and tenth
            // flags.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Erfassungstyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegeExport. Mandant, BelID and ExportTan set the sixth flag, and
        /// ExportTan alone sets the ninth. The ninth-flag column here is therefore the third column
        /// rather than the first, unlike in the other tables that use that flag.
        /// </summary>
        public static ITableInfo GetInfoBelegeExport()
        {
            TableInfo info = new TableInfo("ELBELORBelegeExport", true, true);
            info.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ExportTan", 2, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Exportdatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Ziel", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // IstVerkauf is a short with the fifth flag cleared. The detail import table uses a
            // differently named short, IstVK.
            info.AddColumn("IstVerkauf", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegeImport. ImportID sets the sixth and ninth flags, and Mandant sets
        /// the sixth and tenth. This is the same pairing as ID and Mandant in the Bankverbindungen
        /// tables.
        /// </summary>
        public static ITableInfo GetInfoBelegeImport()
        {
            TableInfo info = new TableInfo("ELBELORBelegeImport", true, true);
            info.AddColumn("ImportID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Datum is a DateTime with the fifth flag cleared. Bezeichnung sets it.
            info.AddColumn("Datum", 3, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegeImportDetail. ItemID sets the sixth and ninth flags. ImportID
        /// appears again at position 4 as a plain int with the fifth flag cleared, matching the
        /// name and type of the first column in GetInfoBelegeImport.
        /// </summary>
        public static ITableInfo GetInfoBelegeImportDetail()
        {
            TableInfo info = new TableInfo("ELBELORBelegeImportDetail", true, true);
            info.AddColumn("ItemID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // IstVK, IstImportiert, IstKorrigiert and IstManuell are shorts with the fifth flag
            // cleared.
            info.AddColumn("IstVK", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ExterneBelNr", 3, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ImportID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // BelID sets the fifth flag here, whereas in GetInfoBelegeExport it is cleared and the
            // sixth flag is set instead.
            info.AddColumn("BelID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("IstImportiert", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstKorrigiert", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstManuell", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegeImportFehler. ItemID sets the sixth flag but not the ninth,
        /// unlike ItemID in GetInfoBelegeImportDetail. Copying that column definition between the
        /// two tables therefore changes the ninth flag.
        /// </summary>
        public static ITableInfo GetInfoBelegeImportFehler()
        {
            TableInfo info = new TableInfo("ELBELORBelegeImportFehler", true, true);
            info.AddColumn("ItemID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("DocID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Grund", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Fehlertext passes 200 and Item passes 50 as the fourth argument. Both set the fifth
            // flag.
            info.AddColumn("Fehlertext", 4, false, 200, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Item", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // NodeTree is a string that passes 0 as the fourth argument and sets the twelfth flag,
            // the same combination as the four text columns in GetInfoBatches.
            info.AddColumn("NodeTree", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes ELBELORBelegerfassungGridData. Three columns set the sixth flag: Erfassungstyp
        /// as a short, GridField as a string with 50, and Belegkennzeichen as a string with 3.
        /// GridDataType follows as a short with the fifth flag set.
        /// </summary>
        public static ITableInfo GetInfoBelegerfassungGridData()
        {
            TableInfo info = new TableInfo("ELBELORBelegerfassungGridData", true, true);
            info.AddColumn("Erfassungstyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("GridField", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            // Belegkennzeichen passes 3 as the fourth argument, the same number as Belegart and
            // Folgebelegart in GetInfoBelegartenWorkflow.
            info.AddColumn("Belegkennzeichen", 2, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("GridDataType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
    }
}
