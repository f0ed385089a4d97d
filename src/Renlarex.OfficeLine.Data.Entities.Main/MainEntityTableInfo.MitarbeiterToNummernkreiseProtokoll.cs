/*
 * Builds column descriptions for nine tables. Each method creates a new TableInfo for one table
 * name, adds that table's columns in a fixed order through AddColumn, and returns the result as
 * ITableInfo. The methods are static, share no state and need no call order, so every call returns
 * a separate object that the caller can keep or change. All nine tables have the same shape: a
 * block of leading columns with the sixth AddColumn argument set, an Int16 Mandant column inside
 * that block, and a byte[] Timestamp as the last column. A new column must keep the running index
 * without gaps, and Timestamp must stay last.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : Renlarex.OfficeLine.Data.Entities.IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
    {
        #region Tabelleninformationen

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMitarbeiter()
        {
            // All nine methods pass true, true after the table name. Every AddColumn call in the
            // document has the same thirteen arguments: the name, a running index, one flag, a
            // size, eight more flags, and the CLR type last. The notes below refer to them by
            // position, with the name as argument one.
            ITableInfo info = new TableInfo("KHKMitarbeiter", true, true);
            // Nummer and Mandant set the sixth argument. In every method this flag appears only on
            // a block of columns that starts at index 0 and has no gaps; here the block has two
            // columns. The size 20 matches the Bearbeiter and Mitarbeiter columns of
            // KHKNakaErfassung.
            info.AddColumn("Nummer", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant appears in all nine tables. It always has type Int16 and sets both the sixth
            // and tenth arguments, and no other column sets the tenth. A new table that follows
            // this pattern should declare Mandant the same way.
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Matchcode passes false as the fifth argument, even though it is outside the leading
            // block. So the fifth flag is not simply the opposite of the sixth; each column's
            // value has to be copied as written.
            info.AddColumn("Matchcode", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Gruppe", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("UserName", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Verrechnungssatz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ExterneNummer", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ExternerMandant", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Memo passes size 0 and sets the twelfth argument. Across the document, string
            // columns either pass a positive size with the twelfth argument false, as Matchcode
            // with 50 and UserName with 128 do, or size 0 with the twelfth argument true. Every
            // non-string column passes size 0.
            info.AddColumn("Memo", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Aktiv", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Kartennummer", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Schichtplannummer", 11, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Pausenabzug", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Kostentraeger", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostenstelle", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Vorname", 15, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Nachname", 16, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Geschlecht", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("ZeiterfassungAndere", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp is the only column in each table that sets the third and eighth arguments,
            // and it always has type byte[]. Its index equals the number of columns before it, so
            // 19 here means the table has twenty columns, indexed 0 to 19.
            info.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMustervertrag()
        {
            // The int key Mustervertragsnummer is in the leading block but leaves the ninth
            // argument false. That differs from the TAN columns and NaKaID in the methods below. A
            // change that copies one of those declarations would therefore change this flag as
            // well.
            ITableInfo info = new TableInfo("KHKMustervertrag", true, true);
            info.AddColumn("Mustervertragsnummer", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("MustervertragsName", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MustervertragsBeschreibung", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ausfuehrungsintervall", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("AusfuehrungsintervallTyp", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // The two Erfassung columns pass false as the fifth argument, while the two
            // LetzteAenderung columns pass true. In every table, the fifth argument is false on
            // all leading-block columns and on Timestamp.
            info.AddColumn("ErfassungDatum", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("ErfassungBenutzer", 7, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("LetzteAenderungDatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("LetzteAenderungBenutzer", 9, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp at index 10 gives this table eleven columns.
            info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMWMahnstapel()
        {
            ITableInfo info = new TableInfo("KHKMWMahnstapel", true, true);
            // TANMahnstapel sets the ninth argument as well as the sixth. The ninth flag appears
            // only on int columns at index 0: TANMahnstapel, TANMahnung in KHKMWMahnungen,
            // TANStapeltext in KHKMWStapeltexte, and NaKaID in KHKNakaErfassung.
            info.AddColumn("TANMahnstapel", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("DatumMahnlauf", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("GebuchtBis", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Versanddatum", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Fristsetzung", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Vorlauftage", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Mahnrhythmus", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Mahnmindestbetrag, like every decimal column in the document, passes size 0. The
            // size argument is nonzero only for string columns.
            info.AddColumn("Mahnmindestbetrag", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Benutzer", 9, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            // Selektion follows the same size-0 string pattern as Memo, with the twelfth argument
            // set.
            info.AddColumn("Selektion", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("GesamtSchBetr", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Mahnlauf", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("DebGutschriftenVorschl", 13, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("VerbindlVorschlagen", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("OPVorschlBisMahnstufe", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("ProzentVerzugszinsen", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZinsberechnungAb", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp at index 18 gives this table nineteen columns.
            info.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMWMahnungen()
        {
            ITableInfo info = new TableInfo("KHKMWMahnungen", true, true);
            info.AddColumn("TANMahnung", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // TANStapeltext and TANMahnstapel have the same names and int type as the first
            // columns of KHKMWStapeltexte and KHKMWMahnstapel. Here, though, they set none of the
            // flags, neither the sixth nor the ninth.
            info.AddColumn("TANStapeltext", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("TANMahnstapel", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Wkz passes size 10 with the twelfth argument false, following the rule for sized
            // strings.
            info.AddColumn("Wkz", 4, false, 10, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Adresse", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Anschrift, Absender and Ansprache are three size-0 strings in a row, each with the
            // twelfth argument set.
            info.AddColumn("Anschrift", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Absender", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Ansprache", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Mahngebuehren", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Mahnstufe", 10, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("SumVerzugszinsen", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SumZahlung", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SumRechnung", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp at index 14 gives this table fifteen columns.
            info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMWPositionen()
        {
            ITableInfo info = new TableInfo("KHKMWPositionen", true, true);
            // TANMahnung sets the sixth argument but not the ninth, unlike its declaration in
            // GetInfoMWMahnungen. The leading block has three columns here: TANMahnung, Position
            // and Mandant. That moves Mandant to index 2 and shifts every later index by one
            // compared with the two-column tables.
            info.AddColumn("TANMahnung", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // KtoKo is a size-50 string with the fifth argument true. KtoArt on the next line
            // passes size 3 with the fifth argument false.
            info.AddColumn("KtoKo", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KtoArt", 4, false, 3, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Rechnungsbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Zahlung", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Verzugszinsen", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Mahnstufe", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Faelligkeit", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Zinstage", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Belegdatum", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Belegnummer", 12, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("LetzteMahnungAlt", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("IstZahlung", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Zusatzinformation is another size-0 string with the twelfth argument set. Timestamp
            // at index 16 then gives seventeen columns.
            info.AddColumn("Zusatzinformation", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoMWStapeltexte()
        {
            ITableInfo info = new TableInfo("KHKMWStapeltexte", true, true);
            // TANStapeltext is the int key at index 0 with both the sixth and ninth arguments set.
            info.AddColumn("TANStapeltext", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Mahnstufe", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Titel, Prolog and Epilog are size-0 strings with the twelfth argument set. Sprache
            // on the line below passes size 10 with the fifth argument false.
            info.AddColumn("Titel", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Prolog", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Epilog", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Sprache", 6, false, 10, false, false, false, false, false, false, false, false, typeof(string));
            // Timestamp at index 7 makes this the smallest table in the document except
            // KHKNummernkreise. It has eight columns, against seven there.
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoNakaErfassung()
        {
            ITableInfo info = new TableInfo("KHKNakaErfassung", true, true);
            // NaKaID sets the sixth and ninth arguments, following the TAN pattern. With Timestamp
            // at index 29 this table has thirty columns, the most in the document. Any column
            // inserted in the middle means renumbering every later index.
            info.AddColumn("NaKaID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Projektnummer and Artikelnummer both use size 31, the same as Schichtplannummer in
            // KHKMitarbeiter.
            info.AddColumn("Projektnummer", 2, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VorPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Bearbeiter", 4, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mitarbeiter", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ressource", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Erfassungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Verbrauchsdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Artikelnummer", 9, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("METyp", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("MengeBasis", 12, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeVK", 13, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeLager", 14, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // Mengeneinheit passes size 5. Only Verknuepfung with size 2 and KtoArt with size 3
            // are smaller among the sized strings.
            info.AddColumn("Mengeneinheit", 15, false, 5, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IstStckElement", 16, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Memo", 17, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("EinzelpreisVK", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("EinzelpreisEK", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Verknuepfung at size 2 is the smallest positive size in the document. Status on the
            // next line uses size 10.
            info.AddColumn("Verknuepfung", 20, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Status", 21, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RueckmeldungId", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Lohnartennummer", 23, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lohnuebergabe", 24, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BuchungsdatumLohn", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Lohnzuschlag", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Lohnverrechnungssatz", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("UmrechnungsfaktorVK", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp at index 29 closes the thirty-column layout.
            info.AddColumn("Timestamp", 29, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoNummernkreise()
        {
            ITableInfo info = new TableInfo("KHKNummernkreise", true, true);
            // The leading block is Nummernkreis, Belegjahr and Mandant, in that order. The three
            // int columns after it all pass true as the fifth argument.
            info.AddColumn("Nummernkreis", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegjahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("NummerMin", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("NummerMax", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("NummerZuvor", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Timestamp at index 6 gives seven columns, the fewest of the nine tables.
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Diese Methode gibt die Tabelleninformationen in Form einer Instanz von <see cref="Renlarex.OfficeLine.Data.Schema.ITableInfo" /> zurück.
        /// </summary>
        public static ITableInfo GetInfoNummernkreiseProtokoll()
        {
            ITableInfo info = new TableInfo("KHKNummernkreiseProtokoll", true, true);
            // This table has the longest leading block, with five columns from Nummernkreis to
            // AenderungsNr, so Mandant sits at index 2 and Belegjahr follows it. Nummernkreis is
            // declared with size 50 here and size 20 in GetInfoNummernkreise. The two descriptions
            // are separate and must each be edited on their own.
            info.AddColumn("Nummernkreis", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegnummer", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Belegjahr", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("AenderungsNr", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Belegart", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Datum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Bearbeiter", 8, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Status", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Memo again passes size 0 with the twelfth argument set. Timestamp at index 11 on the
            // next line then gives twelve columns.
            info.AddColumn("Memo", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        #endregion
    }
}
