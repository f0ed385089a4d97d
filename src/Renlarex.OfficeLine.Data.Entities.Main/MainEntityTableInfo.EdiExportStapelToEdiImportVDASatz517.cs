/*
 * Builds column descriptions for eleven database tables, one static method per table. Each method
 * creates a new TableInfo from the table name and two flags, which are true in every method here.
 * It then adds the columns with AddColumn, passing the name, an ordinal, a flag, an integer, eight
 * more flags and the CLR type. In every table the ordinals start at 0 and rise by one in call
 * order. No method reads input or shares state, so each call returns a fresh object and the order
 * of calls does not matter. No relation between tables is declared; each method describes one
 * table on its own.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Entities;
    using Schema;

    /// <summary>
    ///     This partial class offers several static methods, which return meta data information about the database tables.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        /// <summary>
        ///     Returns information about the database table "KHKEdiExportStapel".
        /// </summary>
        public static ITableInfo GetInfoEdiExportStapel()
        {
            // In this table the integer (fourth argument) is nonzero only on string columns, for
            // example 128 on Bezeichnung and 255 on Filename. The int, short, DateTime and byte[]
            // columns pass 0.
            ITableInfo info = new TableInfo( @"KHKEdiExportStapel", true, true );
            // StapelId sets the sixth and ninth arguments. In this table it is the only column
            // with the ninth set, and only Mandant shares its sixth.
            info.AddColumn( "StapelId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int) );
            // Mandant sets the sixth and tenth arguments. Every Mandant column in the file sets
            // the tenth, and no other column in the file does.
            info.AddColumn( "Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short) );
            // Bezeichnung through Filename share one pattern: among the flags only the fifth
            // argument is true. Plain data columns in the other tables mostly use the same
            // pattern.
            info.AddColumn( "Bezeichnung", 2, false, 128, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Adressat", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Norm", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "BelegClass", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Datum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Filename", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string) );
            // Timestamp is the last column of every table here. Timestamp columns are the only
            // ones that set the eighth argument, and they also set the third. They are always
            // byte[] with an integer of 0.
            info.AddColumn( "Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiExportStapelbelege".
        /// </summary>
        public static ITableInfo GetInfoEdiExportStapelbelege()
        {
            // Of its four columns, BelID, StapelID and Mandant set the sixth argument and only
            // Timestamp is left without it. Unlike StapelId at ordinal 0 of KHKEdiExportStapel,
            // none of them sets the ninth.
            ITableInfo info = new TableInfo( @"KHKEdiExportStapelbelege", true, true );
            info.AddColumn( "BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "StapelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short) );
            info.AddColumn( "Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiExportStapelpositionen".
        /// </summary>
        public static ITableInfo GetInfoEdiExportStapelpositionen()
        {
            // Six columns set the sixth argument: Feld, Satzart, Kennung, Typ, StapelID and
            // Mandant, at ordinals 0 to 5. Three of them are strings with integers 20, 30 and 1.
            ITableInfo info = new TableInfo( @"KHKEdiExportStapelpositionen", true, true );
            info.AddColumn( "Feld", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short) );
            info.AddColumn( "Satzart", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Kennung", 2, false, 30, false, true, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Typ", 3, false, 1, false, true, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "StapelID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short) );
            // Position passes false for every flag. It is the only column in this table with that
            // pattern, while Parent and Wert set the fifth argument.
            info.AddColumn( "Position", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short) );
            info.AddColumn( "Parent", 7, false, 30, true, false, false, false, false, false, false, false, typeof(string) );
            // Wert is a string yet passes 0 as its integer and sets the twelfth argument.
            // DateiInhalt in KHKEdiImportStapel is the only other column in the file with both
            // traits.
            info.AddColumn( "Wert", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string) );
            info.AddColumn( "Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportStapel".
        /// </summary>
        public static ITableInfo GetInfoEdiImportStapel()
        {
            // Laid out like KHKEdiExportStapel: the first column, Id, sets the sixth and ninth
            // arguments as StapelId does there, and Mandant follows at ordinal 1 with the sixth
            // and tenth.
            ITableInfo info = new TableInfo( @"KHKEdiImportStapel", true, true );
            info.AddColumn( "Id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short) );
            info.AddColumn( "Norm", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "KundenNr", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Datum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Adresse", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Bearbeiter", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "DateiName", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string) );
            // DateiInhalt repeats the Wert pattern: a string with integer 0, and the fifth and
            // twelfth arguments true. By contrast DateiName beside it passes 255.
            info.AddColumn( "DateiInhalt", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string) );
            info.AddColumn( "Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportStapelPositionen".
        /// </summary>
        public static ITableInfo GetInfoEdiImportStapelPositionen()
        {
            // Only Id sets the sixth argument here. StapelId and Mandant set the fifth instead,
            // though Mandant still sets the tenth as in every table.
            ITableInfo info = new TableInfo( @"KHKEdiImportStapelPositionen", true, true );
            info.AddColumn( "Id", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "StapelId", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(short) );
            info.AddColumn( "Satzart", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string) );
            // KHKBelPosId passes false for every flag, the same pattern as Position in
            // KHKEdiExportStapelpositionen and the KHKBelPosId_n columns of the VDA tables.
            info.AddColumn( "KHKBelPosId", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz511".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz511()
        {
            // Each VDA table opens with the same three columns in the same order: Id at 0,
            // StapelPosId at 1 and Mandant at 2. Its record-specific columns follow from ordinal
            // 3, and Timestamp comes last.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz511", true, true );
            // In the VDA tables the Id column sets the third, sixth and eleventh arguments. The
            // eleventh is set nowhere else in the file, and the third is otherwise set only on
            // Timestamp columns.
            info.AddColumn( "Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            // StapelPosId passes false for every flag. Mandant on the next line sets only the
            // tenth, without the sixth that the batch tables add.
            info.AddColumn( "StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            // Kundennummer and Lieferantennummer are strings with integer 9. Both transfer numbers
            // are int and both dates DateTime, and all four set only the fifth argument.
            info.AddColumn( "Kundennummer", 3, false, 9, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lieferantennummer", 4, false, 9, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Uebertragungsnummer_alt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Uebertragungsnummer_neu", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Uebertragungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Datum_Nullstellung_Eingangsfortschrittszahl", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz512".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz512()
        {
            // With 21 columns this is the widest of the non-repeating VDA tables. Its ordinals run
            // 0 to 20, with Timestamp at 20.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz512", true, true );
            info.AddColumn( "Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            info.AddColumn( "StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            // String columns here carry small integers that differ per column: 3 for Werk_Kunde, 9
            // for each Lieferabrufnummer, 22 for each Sachnummer and 50 for
            // AbschlussBestellnummer.
            info.AddColumn( "Werk_Kunde", 3, false, 3, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lieferabrufnummer_neu", 4, false, 9, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lieferabrufdatum_neu", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Lieferabrufnummer_alt", 6, false, 9, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lieferabrufdatum_alt", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Sachnummer_Kunde", 8, false, 22, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Sachnummer_Lieferant", 9, false, 22, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "AbschlussBestellnummer", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abladestelle", 11, false, 5, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Zeichen_Kunde", 12, false, 4, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Mengeneinheit", 13, false, 2, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Anlieferungsintervall", 14, false, 1, true, false, false, false, false, false, false, false, typeof(string) );
            // Fertigungsfreigabe and Materialfreigabe are the only short columns in this table
            // apart from Mandant.
            info.AddColumn( "Fertigungsfreigabe", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short) );
            info.AddColumn( "Materialfreigabe", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short) );
            info.AddColumn( "Verwendungsschluessel", 17, false, 1, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Kontierungsschluessel", 18, false, 7, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lager", 19, false, 7, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz513".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz513()
        {
            // After the three shared columns come four columns about the last receipt and one
            // Fortschrittszahl. Five repeating triplets of Abrufdatum, Abrufmenge and KHKBelPosId
            // follow, numbered 1 to 5.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz513", true, true );
            info.AddColumn( "Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            // The name string is spelled StapelPosID here, where the other VDA tables use
            // StapelPosId. Each method passes its own spelling unchanged.
            info.AddColumn( "StapelPosID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            // Erfassungsdatum_LetzterEingang is a DateTime. Lieferscheindatum_LetzterEingang two
            // lines down is a string with integer 8.
            info.AddColumn( "Erfassungsdatum_LetzterEingang", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Lieferscheinnummer_LetzterEingang", 4, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Lieferscheindatum_LetzterEingang", 5, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Menge_LetzterEingang", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Eingangs_Fortschrittszahl", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            // Triplet k starts at ordinal 8 + 3 × (k − 1). For k = 5 that gives 20, matching
            // Abrufdatum_5, with Abrufmenge_5 at 21 and KHKBelPosId_5 at 22. Each Abrufdatum is a
            // string with integer 8 and each Abrufmenge an int.
            info.AddColumn( "Abrufdatum_1", 8, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_1", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            // Unlike Abrufdatum and Abrufmenge in the same triplet, each KHKBelPosId_n leaves the
            // fifth argument false, so all of its flags are false.
            info.AddColumn( "KHKBelPosId_1", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_2", 11, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_2", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_2", 13, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_3", 14, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_3", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_3", 16, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_4", 17, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_4", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_4", 19, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_5", 20, false, 8, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_5", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_5", 22, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz514".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz514()
        {
            // Continues the triplet numbering from KHKEdiImportVDASatz513 with triplets 6 to 13,
            // eight in all, in the same Abrufdatum, Abrufmenge, KHKBelPosId order.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz514", true, true );
            info.AddColumn( "Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            info.AddColumn( "StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            // Triplet k starts at ordinal 3 + 3 × (k − 6). For k = 13 that gives 24, matching
            // Abrufdatum_13 at 24 and KHKBelPosId_13 at 26. The Abrufdatum strings here pass 10
            // where those in KHKEdiImportVDASatz513 pass 8.
            info.AddColumn( "Abrufdatum_6", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_6", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_6", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_7", 6, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_7", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_7", 8, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_8", 9, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_8", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_8", 11, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_9", 12, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_9", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_9", 14, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_10", 15, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_10", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_10", 17, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_11", 18, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_11", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_11", 20, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_12", 21, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_12", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_12", 23, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Abrufdatum_13", 24, false, 10, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Abrufmenge_13", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "KHKBelPosId_13", 26, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            // Eight triplets fill ordinals 3 to 26, so Timestamp lands at 3 + 8 × 3 = 27.
            info.AddColumn( "Timestamp", 27, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz515".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz515()
        {
            // Two parallel groups follow the shared columns. Fertigungsfreigabe and then
            // Materialfreigabe each have an Anfangsdatum and Enddatum (DateTime) and a KumBedarf
            // (int), at ordinals 3 to 5 and 6 to 8.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz515", true, true );
            info.AddColumn( "Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            info.AddColumn( "StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            info.AddColumn( "Fertigungsfreigabe_Anfangsdatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Fertigungsfreigabe_Enddatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Fertigungsfreigabe_KumBedarf", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Materialfreigabe_Anfangsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Materialfreigabe_Enddatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Materialfreigabe_KumBedarf", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            // Ergaenzende_Sachnummer passes 22, the same integer as the Sachnummer columns of
            // KHKEdiImportVDASatz512. Zwischenlieferant passes 9 and Verbrauchsstelle passes 14.
            info.AddColumn( "Ergaenzende_Sachnummer", 9, false, 22, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Zwischenlieferant", 10, false, 9, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Datum_Planungshorizont", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime) );
            info.AddColumn( "Verbrauchsstelle", 12, false, 14, true, false, false, false, false, false, false, false, typeof(string) );
            // Zur_Nullstellung_Erreichte_Fortschrittszahl is the last data column, an int at
            // ordinal 13 just before Timestamp at 14.
            info.AddColumn( "Zur_Nullstellung_Erreichte_Fortschrittszahl", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }

        /// <summary>
        ///     Returns information about the database table "KHKEdiImportVDASatz517".
        /// </summary>
        public static ITableInfo GetInfoEdiImportVDASatz517()
        {
            // The smallest VDA table: the three shared columns, two packaging numbers and one
            // capacity value, then Timestamp at ordinal 6.
            ITableInfo info = new TableInfo( @"KHKEdiImportVDASatz517", true, true );
            // The name string is ID in upper case here. It still uses the same flag pattern as Id
            // in KHKEdiImportVDASatz511 to 515.
            info.AddColumn( "ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int) );
            info.AddColumn( "StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short) );
            // Both Packmittelnummer columns are strings with integer 22, and Fassungsvermoegen is
            // an int with integer 0. All three set only the fifth argument.
            info.AddColumn( "Packmittelnummer_Kunde", 3, false, 22, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Packmittelnummer_Lieferant", 4, false, 22, true, false, false, false, false, false, false, false, typeof(string) );
            info.AddColumn( "Fassungsvermoegen", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int) );
            info.AddColumn( "Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]) );
            return info;
        }
    }
}
