/*
 * Builds schema descriptors for fifteen KHK-prefixed tables, one public static factory per table,
 * each returning a new ITableInfo. Every factory creates a TableInfo from the table name and two
 * true flags. It then calls AddColumn once per column with a name, a zero-based ordinal, one
 * further number, nine boolean flags and the column's CLR type. The factories share no state and
 * never call each other, so callers may invoke them in any order. In every table the ordinals rise
 * from 0 in call order without gaps, and the last column is a byte-array Timestamp.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    
    
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {

        /// <summary>
        /// Describes KHKSammelmappen with 15 columns, ordinals 0 to 14. ID is the only column here
        /// with the ninth argument true. ID and Mandant are the two columns with the sixth argument
        /// true, and Mandant alone has the tenth argument true, as every Mandant column in this
        /// file does.
        /// </summary>
        public static ITableInfo GetInfoSammelmappen()
        {
            // Each factory constructs its TableInfo with the same two true flags, so all fifteen
            // descriptors differ only in name and columns.
            ITableInfo info = new TableInfo("KHKSammelmappen", true, true);
            info.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // The fourth argument is nonzero only for string columns, for example 31 for
            // Schluessel and Schluessel2 and 255 for Benutzer, Titel and Quelle. The numeric, date
            // and byte-array columns in the file all pass 0.
            info.AddColumn("Schluessel", 3, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Schluessel2", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mappe", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Applikation", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Datum", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Benutzer", 8, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Titel", 9, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Quelle", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Dokument and Memo are string columns that pass 0 as the fourth argument, and they
            // are the two columns here with the twelfth argument true. That pairing holds across
            // the file: every string column with a 0 in the fourth argument sets the twelfth flag,
            // and no other column does.
            info.AddColumn("Dokument", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Memo", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Optionen", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp passes true for the third and eighth arguments. No column other than a
            // Timestamp sets the eighth flag anywhere in this file.
            info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// This table has no Mandant column, so no column in it sets the tenth flag. It opens with
        /// the decimal Einzelpreis at ordinal 0, while its sixth- and ninth-flagged column,
        /// TANAutoIncr, sits at ordinal 1.
        /// </summary>
        public static ITableInfo GetInfoSchwellenpreisListe()
        {
            ITableInfo info = new TableInfo("KHKSchwellenpreisListe", true, true);
            info.AddColumn("Einzelpreis", 0, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("TANAutoIncr", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // SchwellenpreisListeBezeichnung is the only string column here and passes 20 as the
            // fourth argument. The other four data columns are all decimal and pass 0.
            info.AddColumn("SchwellenpreisListeBezeichnung", 2, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Rundung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Korrektur", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AufrundenAb", 5, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Names are passed with their exact casing, so this table's key is the lowercase "id",
        /// while Sammelmappen and SignaturProtokoll use "ID" and SepaLsMandatVerwendung uses "Id".
        /// </summary>
        public static ITableInfo GetInfoSepaLsMandat()
        {
            ITableInfo info = new TableInfo("KHKSepaLsMandat", true, true);
            info.AddColumn("id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // BankverbindungId through AktivierungsStatus pass true as the fifth argument.
            info.AddColumn("BankverbindungId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Land", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SignierungsDatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("LetzteAusfuehrungAm", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("MandatsTyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("AktivierungsStatus", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // LastschriftTyp at ordinal 8 is the one data column after Mandant that passes false
            // as the fifth argument.
            info.AddColumn("LastschriftTyp", 8, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Memo", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// At 22 columns, ordinals 0 to 21, this is the widest table in the file. Every column
        /// after Mandant except Timestamp passes true as the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoSepaLsMandatVersion()
        {
            ITableInfo info = new TableInfo("KHKSepaLsMandatVersion", true, true);
            info.AddColumn("id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("MandatId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("DebitorName", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorName2", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorKostenTraeger", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // The fourth argument varies among the Debitor string columns: 34 for DebitorIBAN and
            // UCI, 11 for DebitorBIC, 64 for DebitorStrasse, 24 for DebitorPlz, 40 for DebitorOrt
            // and 3 for DebitorLand.
            info.AddColumn("DebitorIBAN", 6, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorBIC", 7, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UCI", 8, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MandatsNummer", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Aktuell", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ErstelltAm", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("GueltigBis", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("DebitorStrasse", 13, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorPlz", 14, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorOrt", 15, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DebitorLand", 16, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("CreditorName", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // OriginalVersionId and OriginalVersionState sit between CreditorName and
            // CreditorName2. As a result, CreditorName has ordinal 17 and CreditorName2 has
            // ordinal 20, not adjacent numbers.
            info.AddColumn("OriginalVersionId", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OriginalVersionState", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("CreditorName2", 20, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Id here passes false for the ninth argument, unlike the id columns of SepaLsMandat and
        /// SepaLsMandatVersion. Only the sixth argument marks it, together with Mandant.
        /// </summary>
        public static ITableInfo GetInfoSepaLsMandatVerwendung()
        {
            ITableInfo info = new TableInfo("KHKSepaLsMandatVerwendung", true, true);
            info.AddColumn("Id", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("MandatId", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Mandant sits at ordinal 2, after MandatId, rather than at ordinal 1 as in the
            // neighbouring SEPA tables. Any ordinal-based reference to these columns differs
            // between the tables.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("LastschriftDatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("LastschriftBetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // VerwendungsZweck is the only string column in this table, and it follows the
            // 0-width, twelfth-flag pattern.
            info.AddColumn("VerwendungsZweck", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Sepatexte has no single id column. The sixth argument is true on three columns together,
        /// Mandant, Typ and Sprache, and no column sets the ninth flag.
        /// </summary>
        public static ITableInfo GetInfoSepatexte()
        {
            ITableInfo info = new TableInfo("KHKSepatexte", true, true);
            info.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Sprache", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ansprache", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Titel", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            // Prolog and Epilog both pass 0 as the fourth argument with the twelfth flag.
            // Ansprache and Titel instead pass 50 and 100.
            info.AddColumn("Prolog", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Epilog", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// ID in SignaturProtokoll is the only non-Timestamp column in the file with the third
        /// argument true, and the only column anywhere with the eleventh argument true. Its ninth
        /// argument is false, unlike the ID of Sammelmappen.
        /// </summary>
        public static ITableInfo GetInfoSignaturProtokoll()
        {
            ITableInfo info = new TableInfo("KHKSignaturProtokoll", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("DatumUhrzeit", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("EMailAdresse", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kto", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegjahr", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegnummer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegart", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Besides ID, Mandant and Timestamp, only SignaturID and Returncode pass false as the
            // fifth argument. Every other column here passes true.
            info.AddColumn("SignaturID", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Benutzer", 11, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Returncode", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Fehlertext", 13, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Dokumentname", 14, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// The first seven columns, Class through AuspraegungId, all set the sixth flag, Mandant
        /// among them also the tenth. Every value column after them passes true as the fifth
        /// argument.
        /// </summary>
        public static ITableInfo GetInfoSMLClassAuspraegungen()
        {
            ITableInfo info = new TableInfo("KHKSMLClassAuspraegungen", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Merkmal", 3, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MerkmalID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Zuordnung passes 81 as the fourth argument, the same value it has in
            // SMLKlassenZuordnung.
            info.AddColumn("Zuordnung", 5, false, 81, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungId", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Datentyp passes 1 as the fourth argument. It precedes four value columns typed
            // string, int, double and DateTime, which are the only double and one of few DateTime
            // columns in the SML tables.
            info.AddColumn("Datentyp", 7, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Auspraegung", 8, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungTxt", 9, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungInt", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("AuspraegungFloat", 11, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            info.AddColumn("AuspraegungDate", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Class, Klasse and Mandant set the sixth flag. The remaining four string columns,
        /// Herkunft through Nummernkreis, pass true as the fifth argument with widths 5, 40, 31 and
        /// 20.
        /// </summary>
        public static ITableInfo GetInfoSMLKlassen()
        {
            ITableInfo info = new TableInfo("KHKSMLKlassen", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Herkunft", 3, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klassenzuordnung", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Nummernkreis", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Every data column here, Class, Klasse, Merkmal, MerkmalID and Mandant, sets the sixth
        /// flag. Mandant sits at ordinal 4, just before Timestamp.
        /// </summary>
        public static ITableInfo GetInfoSMLKlassenMerkmale()
        {
            ITableInfo info = new TableInfo("KHKSMLKlassenMerkmale", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Merkmal", 2, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MerkmalID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Class, Klasse, Zuordnung and Mandant all set the sixth flag. This table reuses the same
        /// Class and Klasse values of 20 as SMLKlassen.
        /// </summary>
        public static ITableInfo GetInfoSMLKlassenZuordnung()
        {
            ITableInfo info = new TableInfo("KHKSMLKlassenZuordnung", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Zuordnung", 2, false, 81, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Merkmal, Mandant and MerkmalID set the sixth flag. MerkmalID is an int marked by the
        /// sixth argument rather than the ninth.
        /// </summary>
        public static ITableInfo GetInfoSMLMerkmale()
        {
            ITableInfo info = new TableInfo("KHKSMLMerkmale", true, true);
            info.AddColumn("Merkmal", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("MerkmalID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Typ here is a string with 2 as fourth argument. Sammelmappen and Sepatexte declare
            // Typ as short, and StaffelrabattartenGruppen as int, so the same column name carries
            // different CLR types per table.
            info.AddColumn("Typ", 3, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Auspraegungen", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Datentyp", 6, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Nks", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Format", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Einheit", 9, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Gueltigkeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Six columns, Merkmal through Mandant, set the sixth flag. Klasse here passes 31 as the
        /// fourth argument, while the Klasse column of the other SML tables passes 20.
        /// </summary>
        public static ITableInfo GetInfoSMLMerkmaleAuspraegungen()
        {
            ITableInfo info = new TableInfo("KHKSMLMerkmaleAuspraegungen", true, true);
            info.AddColumn("Merkmal", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MerkmalID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Auspraegung", 2, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Typ", 3, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Klasse", 4, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Wert", 6, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// RabattID sets both the sixth and ninth flags here. In StaffelrabattartenGruppen, the
        /// same column name sets the sixth flag but not the ninth.
        /// </summary>
        public static ITableInfo GetInfoStaffelrabattarten()
        {
            ITableInfo info = new TableInfo("KHKStaffelrabattarten", true, true);
            info.AddColumn("RabattID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Rabattart", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Obligatorisch", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Grundlage", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Verwenden is the only data column in this table that passes false as the fifth
            // argument. Rabattart, Obligatorisch and Grundlage pass true.
            info.AddColumn("Verwenden", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// All four data columns, RabattID, Gruppe, Typ and Mandant, set the sixth flag. Typ is
        /// declared int rather than short, and Gruppe passes 10 as the fourth argument.
        /// </summary>
        public static ITableInfo GetInfoStaffelrabattartenGruppen()
        {
            ITableInfo info = new TableInfo("KHKStaffelrabattartenGruppen", true, true);
            info.AddColumn("RabattID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Gruppe", 1, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Typ", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Timestamp closes this table at ordinal 4, following the same third- and eighth-flag
            // pattern as in every other factory.
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
    }
}
