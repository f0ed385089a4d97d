/*
 * Builds schema descriptions for eleven database tables, one static method per table, each
 * returning a freshly built ITableInfo. Each method creates a TableInfo named after its table and
 * registers every column through AddColumn, passing a name, a zero-based ordinal, a run of boolean
 * flags, a numeric argument and the column's CLR type. Nothing is cached or shared between the
 * methods, so each call allocates a new description and they can be called in any order. The
 * methods sit in a partial class whose interfaces may be implemented elsewhere; nothing here shows
 * which caller invokes them.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
    {
        public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
        {

            /// <summary>
            /// Gets the table info.
            /// </summary>
            public static ITableInfo GetInfoHausbankenCH()
            {
                // The table name passed to TableInfo is the method's suffix with the prefix KHK,
                // and both constructor flags are true in every method here. Columns are then added
                // in ordinal order 0 to 19, twenty columns in all, and the populated object is
                // returned unchanged.
                ITableInfo info = new TableInfo("KHKHausbankenCH", true, true);
                // HB and Mandant form the leading pair in all three Hausbanken tables and are the
                // only columns here with the sixth argument true and the fifth false.
                info.AddColumn("HB", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
                // Mandant is the only column in this document with the tenth argument true. It
                // appears with the same flag pattern in every table that has it, at ordinal 1 here
                // and at ordinal 0 in IntrastatGrundlagen.
                info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                // The fourth argument is a positive number on most string columns and 0 on
                // numeric, date and byte[] columns. For BLZ it is 7 here, 8 in the D variant and 5
                // in the L variant, so the three bank tables do not share this value.
                info.AddColumn("BLZ", 2, false, 7, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Konto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
                // Column names are passed as literal strings, so casing matters as written: this
                // table uses laufNrScheck, while GetInfoHausbankenD registers LaufNrScheck.
                info.AddColumn("laufNrScheck", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                info.AddColumn("laufNrSAD", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("laufNrBAD", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("DTATeilnehmer", 7, false, 5, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("BESRTeilnehmer", 8, false, 11, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("BESRKonto", 9, false, 9, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Banktyp", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("TaxKonto", 11, false, 9, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("BADTeilnehmer", 12, false, 6, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("ReferenzNrLaenge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("ReferenzNrFormat", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("IBAN", 15, false, 34, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("BIC", 16, false, 11, true, false, false, false, false, false, false, false, typeof(string));
                // SepaZahlungsverkehr has the fifth argument false although it is not part of the
                // leading column pair, unlike the columns around it.
                info.AddColumn("SepaZahlungsverkehr", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("RSPID", 18, false, 17, true, false, false, false, false, false, false, false, typeof(string));
                // Timestamp closes every table in this document: it always takes the highest
                // ordinal, always has the third and eighth arguments true and always has type
                // byte[]. New columns have to be inserted before it, and its ordinal raised, to
                // keep that pattern.
                info.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                // The caller receives the same object that the AddColumn calls filled.
                return info;
            }

            /// <summary>
            /// The table info for KHKHausbankenD, the widest table here with twenty-three columns.
            /// </summary>
            public static ITableInfo GetInfoHausbankenD()
            {
                // Ordinals run from 0 to 22. The first four column names match the CH variant, but
                // BLZ and Konto have different fourth arguments, 8 and 16 here instead of 7 and
                // 20.
                ITableInfo info = new TableInfo("KHKHausbankenD", true, true);
                info.AddColumn("HB", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                info.AddColumn("BLZ", 2, false, 8, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Konto", 3, false, 16, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("DtaReferenz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                // This table spells the column LaufNrScheck, with a capital L, unlike the CH and L
                // variants.
                info.AddColumn("LaufNrScheck", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                info.AddColumn("Banktyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("KontoSpesen", 7, false, 16, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("WKzSpesen", 8, false, 3, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("AZVKundennummer", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("LZBBereichsnummer", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Firmennummer", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Branche", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Kostenverrechnung", 13, false, 2, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("AzvAnsprechpartner", 14, false, 15, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("AzvTelefon", 15, false, 25, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("IBAN", 16, false, 34, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("BIC", 17, false, 11, true, false, false, false, false, false, false, false, typeof(string));
                // As in the CH variant, SepaZahlungsverkehr is the one non-key column in this
                // table with the fifth argument false.
                info.AddColumn("SepaZahlungsverkehr", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("GSAuszugnummer", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("OnlineSaldo", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                // OnlineLastKontoAuszug is one of the few DateTime columns here, and like every
                // non-string column its fourth argument is 0.
                info.AddColumn("OnlineLastKontoAuszug", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
                // The Timestamp ordinal is 22, which equals the column count minus one.
                info.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKHausbankenL, a nine-column bank table with ordinals 0 to 8.
            /// </summary>
            public static ITableInfo GetInfoHausbankenL()
            {
                ITableInfo info = new TableInfo("KHKHausbankenL", true, true);
                info.AddColumn("HB", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                // BLZ takes 5 as its fourth argument here, the smallest value among the three bank
                // variants.
                info.AddColumn("BLZ", 2, false, 5, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Konto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("laufNrScheck", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                info.AddColumn("Banktyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("CetrelNr", 6, false, 10, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("ABBLCode", 7, false, 4, true, false, false, false, false, false, false, false, typeof(string));
                // Timestamp sits at ordinal 8, directly after the two columns that belong only to
                // this variant.
                info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKIFAuftraege, which has twenty columns with ordinals 0 to 19.
            /// </summary>
            public static ITableInfo GetInfoIFAuftraege()
            {
                ITableInfo info = new TableInfo("KHKIFAuftraege", true, true);
                // BelID is the only column in this document with the ninth argument true. It also
                // has the sixth argument true, so together with Mandant it takes the place that HB
                // and Mandant hold in the bank tables.
                info.AddColumn("BelID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
                info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                info.AddColumn("MengeBasis", 2, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                // The column is registered as MengeBasisEinheit, while
                // GetInfoIFAuftraegeStuecklisten spells the matching column MengeBasiseinheit.
                // Each string is used exactly as written.
                info.AddColumn("MengeBasisEinheit", 3, false, 5, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("MengeBasisNKS", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Bestellwoche", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Bestelltermin", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
                info.AddColumn("Wiederbeschaffungszeit", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Lieferwoche", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Liefertermin", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
                // Artikelnummer takes 31 as its fourth argument here but 50 in
                // GetInfoIFAuftraegeStuecklisten.
                info.AddColumn("Artikelnummer", 10, false, 31, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("AuspraegungID", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Artikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Kommissionsnummer", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Bezeichnung1", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Bezeichnung2", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                // DispoStatus is a short column with the fifth argument false, the same pattern
                // used for the other short columns that leave that flag off.
                info.AddColumn("DispoStatus", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Hauptartikelgruppe", 17, false, 15, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Vaterartikelgruppe", 18, false, 15, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKIFAuftraegeStuecklisten, which has eleven columns with
            /// ordinals 0 to 10.
            /// </summary>
            public static ITableInfo GetInfoIFAuftraegeStuecklisten()
            {
                ITableInfo info = new TableInfo("KHKIFAuftraegeStuecklisten", true, true);
                // BelPosStID has the third, sixth and eleventh arguments true. The eleventh
                // argument is true on only three columns in this document: this one,
                // Importdefinitionen.ID and ImportdefinitionenDetails.IDDetail.
                info.AddColumn("BelPosStID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
                info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                // BelID is an ordinary column here, with the fifth argument true and the sixth
                // false, unlike its key-style entry in GetInfoIFAuftraege.
                info.AddColumn("BelID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Artikelnummer", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("MengeFaktor", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                info.AddColumn("MengeBasis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
                info.AddColumn("MengeBasiseinheit", 7, false, 5, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("MengeBasisNKS", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Sortierung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKImportdefinitionen, which has ten columns with ordinals 0 to 9
            /// and no Mandant column.
            /// </summary>
            public static ITableInfo GetInfoImportdefinitionen()
            {
                ITableInfo info = new TableInfo("KHKImportdefinitionen", true, true);
                // ID uses the same flag pattern as BelPosStID: the third, sixth and eleventh
                // arguments are true.
                info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
                info.AddColumn("Importdefinition", 1, false, 20, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Art", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Format", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Datei", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Tabelle", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                // Feldnamen is a short column with the fifth argument false.
                info.AddColumn("Feldnamen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("ZelleVon", 7, false, 10, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("ZelleBis", 8, false, 10, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKImportdefinitionenDetails, which has seven columns with
            /// ordinals 0 to 6.
            /// </summary>
            public static ITableInfo GetInfoImportdefinitionenDetails()
            {
                ITableInfo info = new TableInfo("KHKImportdefinitionenDetails", true, true);
                // ID has only the sixth argument true, with none of the third or eleventh flags
                // that Importdefinitionen.ID carries.
                info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
                // IDDetail has the third and eleventh arguments true but the sixth false. It is
                // the only column with that combination.
                info.AddColumn("IDDetail", 1, true, 0, false, false, false, false, false, false, true, false, typeof(int));
                // Ziel has the sixth argument true even though it comes after IDDetail, so the
                // columns with this flag set are not always consecutive.
                info.AddColumn("Ziel", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Quelle", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Zielbeschreibung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Konstante", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKImportdefinitionenKopf, which has nine columns with ordinals 0
            /// to 8. Definitionstyp and Importdefinition lead with the sixth argument true.
            /// </summary>
            public static ITableInfo GetInfoImportdefinitionenKopf()
            {
                ITableInfo info = new TableInfo("KHKImportdefinitionenKopf", true, true);
                info.AddColumn("Definitionstyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Importdefinition", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Spaltentitel", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                // Spaltentrennzeichen is registered as int, while Textbegrenzungszeichen and
                // Dezimaltrennzeichen are strings with 1 as the fourth argument.
                info.AddColumn("Spaltentrennzeichen", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
                info.AddColumn("Textbegrenzungszeichen", 4, false, 1, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Dezimaltrennzeichen", 5, false, 1, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Format", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Oem2Ansi", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKImportdefinitionenPositionen, which has eleven columns with
            /// ordinals 0 to 10.
            /// </summary>
            public static ITableInfo GetInfoImportdefinitionenPositionen()
            {
                ITableInfo info = new TableInfo("KHKImportdefinitionenPositionen", true, true);
                // Definitionstyp and Importdefinition repeat the leading columns of the Kopf table
                // with identical arguments. Spalte adds a third column with the sixth argument
                // true.
                info.AddColumn("Definitionstyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Importdefinition", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Spalte", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Feldname", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Bezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Datentyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Laenge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
                // Pflichtfeld and the two Identifikation columns after it are short columns with
                // the fifth argument false.
                info.AddColumn("Pflichtfeld", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("IdentifikationRessourcen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("IdentifikationArtikel", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKInkassoarten, which has eight columns with ordinals 0 to 7 and
            /// no Mandant column.
            /// </summary>
            public static ITableInfo GetInfoInkassoarten()
            {
                ITableInfo info = new TableInfo("KHKInkassoarten", true, true);
                // Inkassoart is the only column here with the sixth argument true.
                info.AddColumn("Inkassoart", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
                info.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                // Mahnwesen through Web are five short columns that all have the fifth argument
                // false.
                info.AddColumn("Mahnwesen", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Zahlungsverkehr", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("AusweisZKD", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Kreditkarte", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Web", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }

            /// <summary>
            /// The table info for KHKIntrastatGrundlagen, the smallest table here with five columns
            /// and ordinals 0 to 4.
            /// </summary>
            public static ITableInfo GetInfoIntrastatGrundlagen()
            {
                ITableInfo info = new TableInfo("KHKIntrastatGrundlagen", true, true);
                // Mandant comes first here at ordinal 0, not at ordinal 1 as in the other tables,
                // but it keeps its usual flag pattern.
                info.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
                info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
                info.AddColumn("Name", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
                // Langtext is the only column in this document with the twelfth argument true. It
                // is also the only string column whose fourth argument is 0.
                info.AddColumn("Langtext", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
                // Timestamp again takes the last ordinal, here 4.
                info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
                return info;
            }
        }
    }
