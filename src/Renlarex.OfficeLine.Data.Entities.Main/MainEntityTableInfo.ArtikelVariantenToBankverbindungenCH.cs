/*
 * Builds in-memory schema descriptions for a set of database tables. Each static method creates a
 * new TableInfo for one table name, registers that table's columns with AddColumn and returns it
 * as ITableInfo. The methods share no state, so they can be called in any order and each call
 * returns a fresh object. Each AddColumn call passes a column name, a position, a number, nine
 * boolean flags and a CLR type. Positions run from 0 upward without gaps, in call order. In every
 * table the byte[] column Timestamp comes last, and the tables that have Mandant use the same
 * flags for it.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Schema;


    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes KHKArtikelVarianten in fifty columns at positions 0 through 49. Artikelnummer,
        /// Mandant and AuspraegungID are the three leading columns and the only ones with the sixth
        /// argument set. The same three names carry that flag again in the Lagerplatz and
        /// Verpackungen tables below, but in a different order there.
        /// </summary>
        public static ITableInfo GetInfoArtikelVarianten()
        {
            // Every method in this file passes the same two true flags to the TableInfo
            // constructor; only the table name changes.
            ITableInfo retVal = new TableInfo("KHKArtikelVarianten", true, true);

            // The fourth argument is nonzero only for string columns, here 31 for Artikelnummer;
            // numeric, date and byte[] columns pass 0. The same 31 appears again for
            // Artikelnummer, Ursprungsnummer and Zubehoernummer in the tables below.
            retVal.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant is the only column with the tenth argument set, in this table and in every
            // other table that has it, and it is typed short each time.
            retVal.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            retVal.AddColumn("AuspraegungID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // From EANNummer on, most columns set the fifth argument, which none of the three
            // leading columns do. The exceptions here are positions 31, 32, 35, 36, 38, 39, 41 to
            // 43 and 46 to 48, plus Timestamp.
            retVal.AddColumn("EANNummer", 3, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("ABCKlasse", 4, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Lagerbestand", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("LagerbestandOhneDispo", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("LagerbestandVerfuegbar", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Gewicht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("GewichtLME", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("LetzterEK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("MittlererEK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("KalkulatorischerEK", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("LetzterFEK", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("HatZubehoer", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("EARMeldepflicht", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("EARRegNr", 16, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("EARMarke", 17, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("EARKategorie", 18, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("EARGeraeteart", 19, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("EARProduktgruppe", 20, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("EARGewicht", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("FormelID", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Hauptlieferant", 23, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("LetzterLieferant", 24, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Dispoformel", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Dispofaktor", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Bestellmenge", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Bestellzeitpunkt", 28, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Meldebestand", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Wiederbeschaffungszeit", 30, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // The WS columns run from here to position 48. WSTerminVerkaufAb, WSTerminVerkaufBis
            // and WSTerminNeuBis are the only System.DateTime columns in the whole file.
            retVal.AddColumn("WSIstWebshopArtikel", 31, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSIstVerkaufsArtikel", 32, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSTerminVerkaufAb", 33, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            retVal.AddColumn("WSTerminVerkaufBis", 34, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            retVal.AddColumn("WSIstSichtbar", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSIstNeu", 36, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSTerminNeuBis", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            retVal.AddColumn("WSLagerAnzeige", 38, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSZeigeHersteller", 39, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSGuid", 40, false, 36, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("WSIstGeaendert", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSIstHauptbildGeaendert", 42, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSIstGalerieGeaendert", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSAktuellesHauptbild", 44, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // This is one of only two string columns that pass 0 as the fourth argument. It is
            // also one of only two columns in the file with the twelfth argument set. Definition
            // in ELBELORAuswertungspakete is the other in both respects.
            retVal.AddColumn("WSAktuelleGaleriebilder", 45, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            retVal.AddColumn("WSIstStandardvariante", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("WSMindestbestellmenge", 47, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("WSStaffelung", 48, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp is the last column here and the only one with the third and eighth
            // arguments set; byte[] appears nowhere else in the file. A column added to this table
            // keeps the file's pattern only if it goes before Timestamp and Timestamp's position
            // is raised by one.
            retVal.AddColumn("Timestamp", 49, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// Builds the column map for the storage-bin quantities of a variant. The key is the
        /// variant key plus PlatzID, so one variant can hold a separate quantity in each bin. Here
        /// Mandant is listed after the other key parts, so the key columns are not in the same
        /// order as in KHKArtikelVarianten.
        /// </summary>
        public static ITableInfo GetInfoArtikelVariantenLagerplatz()
        {
            ITableInfo retVal = new TableInfo("ELBELORArtikelVariantenLagerplatz", true, true);

            // Artikelnummer and AuspraegungID use the same type and fourth argument as in
            // KHKArtikelVarianten (string with 31, int with 0), so the two tables agree on the
            // shape of these columns.
            retVal.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // MengeLager is the only column between the leading group and Timestamp. It leaves the
            // fifth argument false, unlike most data columns in KHKArtikelVarianten.
            retVal.AddColumn("MengeLager", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// Five columns, of which the first four set the sixth argument, so Timestamp is the only
        /// column outside that group. Mandant sits third here, between AuspraegungID and
        /// Verpackung. That is a different position from both variant tables above, so code that
        /// depends on positions cannot share one layout across the three.
        /// </summary>
        public static ITableInfo GetInfoArtikelVariantenVerpackungen()
        {
            ITableInfo retVal = new TableInfo("ELBELORArtikelVariantenVerpackungen", true, true);

            retVal.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // The 20 passed for Verpackung is the only string size in this table besides
            // Artikelnummer's 31.
            retVal.AddColumn("Verpackung", 3, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// This table leads with a single int ZubehoerID instead of an article key. ZubehoerID is
        /// one of three columns in the file with the ninth argument set; the others are ID in the
        /// two Bankverbindungen tables. All three are int columns at position 0 that also set the
        /// sixth argument.
        /// </summary>
        public static ITableInfo GetInfoArtikelZubehoer()
        {
            ITableInfo retVal = new TableInfo("ELBELORArtikelZubehoer", true, true);

            retVal.AddColumn("ZubehoerID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // The Ursprung and Zubehoer columns form matching triples: a short Art, a string
            // number with size 31 and an int AuspraegungID. Each triple matches the Artikelnummer
            // and AuspraegungID pair of KHKArtikelVarianten in type and size.
            retVal.AddColumn("UrsprungsArt", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Ursprungsnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("UrsprungsAuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("ZubehoerArt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Zubehoernummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("ZubehoerAuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Automatisch is the only column between Mandant and Timestamp here that leaves the
            // fifth argument false.
            retVal.AddColumn("Automatisch", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Mengenberechnung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("MengenFaktor", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Basismengeneinheit", 11, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Preisgrundlagen", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("ManuellerPreis", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("PreislisteID", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// ZubehoerID appears here as in ELBELORArtikelZubehoer, but this time the ninth argument
        /// is false. ZubehoerID is also one of four leading columns with the sixth argument set,
        /// instead of being paired only with Mandant.
        /// </summary>
        public static ITableInfo GetInfoArtikelZubehoerStaffel()
        {
            ITableInfo retVal = new TableInfo("ELBELORArtikelZubehoerStaffel", true, true);

            retVal.AddColumn("ZubehoerID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            retVal.AddColumn("Staffelart", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // UrsprungMengePreis is the only decimal column in the file with the sixth argument
            // set.
            retVal.AddColumn("UrsprungMengePreis", 3, false, 0, false, true, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("ZubehoerMenge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            retVal.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// Two short columns, both with the sixth argument set, plus Timestamp. The table has no
        /// Mandant column, so nothing here sets the tenth argument.
        /// </summary>
        public static ITableInfo GetInfoAuswertungskreiseJournale()
        {
            ITableInfo retVal = new TableInfo("KHKAuswertungskreiseJournale", true, true);

            retVal.AddColumn("Auswertungskreis", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Journal", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        public static ITableInfo GetInfoAuswertungspaket()
        {
            ITableInfo retVal = new TableInfo("ELBELORAuswertungspaket", true, true);

            // ID is short here and leaves the ninth argument false. In both Bankverbindungen
            // tables, ID is an int with that flag set.
            retVal.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Parent", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Sortierung", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Menuname is a string with size 128 that leaves the fifth argument false, as Parent
            // and Sortierung do.
            retVal.AddColumn("Menuname", 3, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        public static ITableInfo GetInfoAuswertungspakete()
        {
            ITableInfo retVal = new TableInfo("ELBELORAuswertungspakete", true, true);

            // Paket, a string with size 10, is the only column in this table with the sixth
            // argument set. The table has no Mandant.
            retVal.AddColumn("Paket", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Definition", 1, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            retVal.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// ID is an int with the sixth and ninth arguments set, as in ELBELORBankverbindungenCH.
        /// The two tables match by name and type for ID through Institut at positions 0 to 9 and
        /// share several later columns too. Konto, BLZ and Swift differ in size between them: 11
        /// versus 35, 5 versus 7 and 11 versus 20.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungenA()
        {
            ITableInfo retVal = new TableInfo("ELBELORBankverbindungenA", true, true);

            retVal.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            retVal.AddColumn("Adresse", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Zahlung and Lastschrift, together with ZahlungStandard and LastschriftStandard, are
            // short columns that leave the fifth argument false. Every other column from Adresse
            // to KontoinhaberLand sets it.
            retVal.AddColumn("Zahlung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Lastschrift", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Attribut", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Matchcode", 6, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Konto", 7, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BLZ", 8, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Institut", 9, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Lastschriftkennzeichen", 10, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Bemerkung", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("ZahlungStandard", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("LastschriftStandard", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // IBAN is at position 14 here but at 33 in ELBELORBankverbindungenCH, though both
            // declare it as a string with size 34.
            retVal.AddColumn("IBAN", 14, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Swift", 15, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Laenderschluessel", 16, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // MatchcodeIban and the five Kontoinhaber columns after it have no counterpart in
            // ELBELORBankverbindungenCH.
            retVal.AddColumn("MatchcodeIban", 17, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Kontoinhaber", 18, false, 27, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("KontoinhaberStrasse", 19, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("KontoinhaberPlz", 20, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("KontoinhaberOrt", 21, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("KontoinhaberLand", 22, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }

        /// <summary>
        /// Positions 0 to 9 match ELBELORBankverbindungenA by name and type, but from position 10
        /// the order differs. Swift moves up to 11, and IBAN moves to 33, just before Timestamp.
        /// </summary>
        public static ITableInfo GetInfoBankverbindungenCH()
        {
            ITableInfo retVal = new TableInfo("ELBELORBankverbindungenCH", true, true);

            retVal.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            retVal.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            retVal.AddColumn("Adresse", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Zahlung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Lastschrift", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Attribut", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            retVal.AddColumn("Matchcode", 6, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Konto", 7, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BLZ", 8, false, 7, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Institut", 9, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // Banktyp, PTTKontotyp, Weisung1 to Weisung4, Institut2, Strasse, Ort, KontoBank,
            // BLZAusland, Entgeltregelung and the BESR and VESR columns appear only in this table,
            // and all of them set the fifth argument.
            retVal.AddColumn("Banktyp", 10, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Swift", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Lastschriftkennzeichen", 12, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("PTTKontotyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Weisung1", 14, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Weisung2", 15, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Weisung3", 16, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Weisung4", 17, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Institut2", 18, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Strasse", 19, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Ort", 20, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("KontoBank", 21, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Laenderschluessel", 22, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BLZAusland", 23, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("Bemerkung", 24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BESRPTTKontoBank", 25, false, 35, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BESRKundenreferenz", 26, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("BESRKundenreferenzLaenge", 27, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("VESRFormat", 28, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            retVal.AddColumn("VESRFlag", 29, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // As in the A table, ZahlungStandard and LastschriftStandard are short and leave the
            // fifth argument false. Together with Zahlung and Lastschrift, they are the only
            // columns between Mandant and Timestamp here that do.
            retVal.AddColumn("ZahlungStandard", 30, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("LastschriftStandard", 31, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("Entgeltregelung", 32, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            retVal.AddColumn("IBAN", 33, false, 34, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp sits at 34, one past IBAN, so this table also keeps it last like every
            // other table in the file.
            retVal.AddColumn("Timestamp", 34, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return retVal;
        }
    }
}
