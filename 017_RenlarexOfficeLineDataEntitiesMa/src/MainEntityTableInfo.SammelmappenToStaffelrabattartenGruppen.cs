using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    
    
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {

        /// <summary>
        /// Each AddColumn call gives the name, then the ordinal, a flag, the size, then a run of
        /// flags and the CLR type. The ordinals here run 0 to 14 without gaps, so inserting a
        /// column means renumbering every later ordinal.
        /// </summary>
        public static ITableInfo GetInfoSammelmappen()
        {
            // Every table in this class is built with the same two true flags, so a new table
            // should pass the same pair unless it is meant to behave differently.
            ITableInfo info1 = new TableInfo("KHKSammelmappen", true, true);
            // ID and Mandant both carry the key flag, the sixth argument, so rows are identified
            // by the pair and not by ID alone. Only ID sets the ninth flag, which is the flag
            // every other table's single id column also sets.
            info1.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Typ", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Size 31 fixes the text length; values longer than this would not match the column
            // layout the data layer expects.
            info1.AddColumn("Schluessel", 3, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Schluessel2", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mappe", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Applikation", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Datum", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("Benutzer", 8, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Titel", 9, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Quelle", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Dokument and Memo have size 0 and set the last flag, which is set only on long text
            // columns such as Memo, Prolog, Epilog and VerwendungsZweck. A size of 0 on a string
            // therefore does not mean an empty or fixed-width column.
            info1.AddColumn("Dokument", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Memo", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Optionen", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp is always the last ordinal and the only column with both the third and
            // eighth flags set. It is a byte array, not a DateTime, so it must not be filled from
            // Datum-style values.
            info1.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        /// <summary>
        /// This table has no Mandant column. The key is TANAutoIncr alone, and it sits at ordinal 1
        /// behind Einzelpreis.
        /// </summary>
        public static ITableInfo GetInfoSchwellenpreisListe()
        {
            ITableInfo info1 = new TableInfo("KHKSchwellenpreisListe", true, true);
            info1.AddColumn("Einzelpreis", 0, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // TANAutoIncr sets the same key flag and ninth flag as the ID columns in the other
            // tables.
            info1.AddColumn("TANAutoIncr", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info1.AddColumn("SchwellenpreisListeBezeichnung", 2, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Rundung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info1.AddColumn("Korrektur", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info1.AddColumn("AufrundenAb", 5, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info1.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSepaLsMandat()
        {
            ITableInfo info1 = new TableInfo("KHKSepaLsMandat", true, true);
            // The id column here is lower-case while other tables use ID or Id. Lookups by column
            // name have to use this exact spelling.
            info1.AddColumn("id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // BankverbindungId is nullable, so a mandate row can exist without a bank link.
            info1.AddColumn("BankverbindungId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Land", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("SignierungsDatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("LetzteAusfuehrungAm", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("MandatsTyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("AktivierungsStatus", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // LastschriftTyp is the only non-nullable business column besides the keys, so every
            // mandate row must carry a value for it.
            info1.AddColumn("LastschriftTyp", 8, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Memo", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSepaLsMandatVersion()
        {
            ITableInfo info1 = new TableInfo("KHKSepaLsMandatVersion", true, true);
            info1.AddColumn("id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // MandatId is nullable and is not marked as a key. A version row is identified by id
            // and Mandant alone.
            info1.AddColumn("MandatId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("DebitorName", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorName2", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorKostenTraeger", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // The sizes 34 and 11 bound DebitorIBAN and DebitorBIC; longer input will not fit the
            // declared column.
            info1.AddColumn("DebitorIBAN", 6, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorBIC", 7, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("UCI", 8, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("MandatsNummer", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Aktuell", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("ErstelltAm", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("GueltigBis", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("DebitorStrasse", 13, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorPlz", 14, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorOrt", 15, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("DebitorLand", 16, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("CreditorName", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("OriginalVersionId", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("OriginalVersionState", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // CreditorName2 has ordinal 20, after the OriginalVersion columns and not next to
            // CreditorName. Ordinals follow the stored column order, not the logical grouping of
            // the fields.
            info1.AddColumn("CreditorName2", 20, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSepaLsMandatVerwendung()
        {
            ITableInfo info1 = new TableInfo("KHKSepaLsMandatVerwendung", true, true);
            // Id is marked as a key but, unlike the id columns of the other SEPA tables, does not
            // set the ninth flag. Mandant comes after MandatId here, at ordinal 2 rather than 1.
            info1.AddColumn("Id", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("MandatId", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("LastschriftDatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("LastschriftBetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info1.AddColumn("VerwendungsZweck", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSepatexte()
        {
            ITableInfo info1 = new TableInfo("KHKSepatexte", true, true);
            // The key spans Mandant, Typ and Sprache, so there is one text set per client, type
            // and language.
            info1.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Sprache", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Ansprache", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Titel", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Prolog", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Epilog", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info1.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSignaturProtokoll()
        {
            ITableInfo info1 = new TableInfo("KHKSignaturProtokoll", true, true);
            // This is the only ID that sets the third flag, which is otherwise set only on
            // Timestamp, and the eleventh flag. It also leaves the ninth flag unset, so it is
            // declared differently from the ID columns of the other tables.
            info1.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("DatumUhrzeit", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("EMailAdresse", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Kto", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Belegjahr", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Belegnummer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Belegart", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // SignaturID and Returncode are non-nullable, so every log row must carry both, even
            // when Fehlertext is empty.
            info1.AddColumn("SignaturID", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Benutzer", 11, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Returncode", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Fehlertext", 13, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Dokumentname", 14, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLClassAuspraegungen()
        {
            ITableInfo info1 = new TableInfo("KHKSMLClassAuspraegungen", true, true);
            // Class and Klasse are separate 20-character key columns, and both are part of the
            // key.
            info1.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Merkmal", 3, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("MerkmalID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Zuordnung is 81 characters wide and part of the key; KHKSMLKlassenZuordnung declares
            // the same width.
            info1.AddColumn("Zuordnung", 5, false, 81, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("AuspraegungId", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Datentyp is a single character. Which of the AuspraegungTxt, Int, Float and Date
            // columns holds the value is not enforced here, since all four are nullable.
            info1.AddColumn("Datentyp", 7, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Auspraegung", 8, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("AuspraegungTxt", 9, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("AuspraegungInt", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // AuspraegungFloat maps to double, not decimal, unlike the price columns elsewhere in
            // this class.
            info1.AddColumn("AuspraegungFloat", 11, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            info1.AddColumn("AuspraegungDate", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info1.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLKlassen()
        {
            ITableInfo info1 = new TableInfo("KHKSMLKlassen", true, true);
            // The first four key columns mirror KHKSMLClassAuspraegungen except for the position
            // of Mandant.
            info1.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Herkunft", 3, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Klassenzuordnung", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Nummernkreis", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLKlassenMerkmale()
        {
            ITableInfo info1 = new TableInfo("KHKSMLKlassenMerkmale", true, true);
            // In this table Mandant is the last key column, at ordinal 4. Key column order differs
            // between the SML tables, so ordinals cannot be copied from one table to another.
            info1.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Merkmal", 2, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("MerkmalID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLKlassenZuordnung()
        {
            ITableInfo info1 = new TableInfo("KHKSMLKlassenZuordnung", true, true);
            info1.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Klasse", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Zuordnung", 2, false, 81, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLMerkmale()
        {
            ITableInfo info1 = new TableInfo("KHKSMLMerkmale", true, true);
            // The key is Merkmal, Mandant and MerkmalID. Merkmal comes first here, whereas the
            // class tables start with Class.
            info1.AddColumn("Merkmal", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("MerkmalID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Typ", 3, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // Auspraegungen is a non-nullable int, not text, unlike the Auspraegung columns in the
            // other SML tables.
            info1.AddColumn("Auspraegungen", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Datentyp", 6, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Nks", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Format", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Einheit", 9, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Gueltigkeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoSMLMerkmaleAuspraegungen()
        {
            ITableInfo info1 = new TableInfo("KHKSMLMerkmaleAuspraegungen", true, true);
            info1.AddColumn("Merkmal", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("MerkmalID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Auspraegung", 2, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Typ", 3, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            // Klasse is 31 characters wide here but 20 in the class tables.
            info1.AddColumn("Klasse", 4, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Wert", 6, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoStaffelrabattarten()
        {
            ITableInfo info1 = new TableInfo("KHKStaffelrabattarten", true, true);
            // RabattID sets the ninth flag. In KHKStaffelrabattartenGruppen the same column name
            // does not set it.
            info1.AddColumn("RabattID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Rabattart", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Obligatorisch", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Grundlage", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Verwenden", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info1.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }

        public static ITableInfo GetInfoStaffelrabattartenGruppen()
        {
            ITableInfo info1 = new TableInfo("KHKStaffelrabattartenGruppen", true, true);
            // All four non-Timestamp columns form the key, so a row is unique per discount, group,
            // type and client.
            info1.AddColumn("RabattID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Gruppe", 1, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            info1.AddColumn("Typ", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info1.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info1.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info1;
        }
    }
}
