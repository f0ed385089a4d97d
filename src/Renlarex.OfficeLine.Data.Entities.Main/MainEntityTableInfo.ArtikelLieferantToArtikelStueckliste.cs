/*
 * Builds the column metadata for a set of tables. Each public static method creates a new
 * TableInfo from a fixed table name and two true arguments. It then registers every column through
 * AddColumn with a name, an ordinal, a flag, a length, eight more flags and a CLR type, and
 * returns the object. The methods share no state and need no call order. Across all tables,
 * Mandant carries the tenth argument, the trailing byte[] Timestamp carries the third and eighth,
 * and the leading columns carry the sixth.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using Renlarex.OfficeLine.Data.Schema;
    using System;
    
    
    /// <summary>
    /// Tabelleninformationen.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider {

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelLieferant() {
            // Builds a fresh TableInfo and fresh columns on every call rather than caching one.
            // The table name string and both true arguments follow the same shape in every method
            // of this class.
            ITableInfo res = new TableInfo("ELBELORArtikelLieferant", true, true);
            // Ordinals here run from 0 to 17 in call order. Lieferant, Artikelnummer, Mandant and
            // AuspraegungID are the columns with the sixth argument set and the fifth cleared.
            res.AddColumn("Lieferant", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant is an Int16 and is the only column in each table with the tenth argument
            // set. Its ordinal is not fixed across tables: it is 2 here, 1 in ArtikelPlanung and 3
            // in ArtikelMEKAktualisierung.
            res.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // From here to Rabattsatz the fifth argument is true and the sixth false. The fourth
            // argument holds a length only for string columns: 31 for Bestellnummer and 50 for the
            // two Bezeichnung columns, while numeric and date columns pass 0.
            res.AddColumn("Bestellnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Bezeichnung1", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Bezeichnung2", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Quantity, conversion factor, price and discount columns use decimal.
            // DezimalstellenEK, PreiseinheitEK and Wiederbeschaffungszeit use Int16.
            res.AddColumn("Mindestbestellmenge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Einkaufsmengeneinheit", 8, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("MengenberechnungEK", 9, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("DezimalstellenEK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("UmrechnungsfaktorEK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("UmrechnungsfaktorVPEK", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("PreiseinheitEK", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("Wiederbeschaffungszeit", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("Einzelpreis", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Rabattsatz", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp closes every table as a byte[] column with length 0. It is the only kind
            // of column with the third and eighth arguments set, and its ordinal, 17 here, is one
            // past the column before it.
            res.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelLieferantPreise() {
            // Repeats the four leading columns of ArtikelLieferant with identical lengths, types
            // and arguments for Lieferant, Artikelnummer, Mandant and AuspraegungID.
            ITableInfo res = new TableInfo("ELBELORArtikelLieferantPreise", true, true);
            res.AddColumn("Lieferant", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // AbMenge is a decimal that also carries the sixth argument, making it the fifth
            // leading column. Only Einzelpreis follows as an ordinary column before Timestamp.
            res.AddColumn("AbMenge", 4, false, 0, false, true, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Einzelpreis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelLieferantRabatte() {
            // Matches ArtikelLieferantPreise column for column, except that Rabattsatz takes the
            // place of Einzelpreis at ordinal 5. Both are decimal, so the two definitions differ
            // only in the table name and that one column name.
            ITableInfo res = new TableInfo("ELBELORArtikelLieferantRabatte", true, true);
            res.AddColumn("Lieferant", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("AbMenge", 4, false, 0, false, true, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Rabattsatz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelMEKAktualisierung() {
            // Here the leading columns come in a different order: Artikelnummer, AuspraegungID,
            // Datum, then Mandant at ordinal 3. No Lieferant column appears, and every column
            // except Timestamp carries the sixth argument.
            ITableInfo res = new TableInfo("ELBELORArtikelMEKAktualisierung", true, true);
            res.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Datum is the only DateTime column in this file that carries the sixth argument.
            res.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelPlanung() {
            // Unlike the article-supplier tables above, this one has no Artikelnummer column. It
            // is headed by an Int32 PlanID followed by Mandant.
            ITableInfo res = new TableInfo("ELBELORArtikelPlanung", true, true);
            // PlanID is one of three columns in this file with the ninth argument set. The other
            // two are ArchivID and the PlanPosID of ArtikelPlanungPositionen, and each of the
            // three is the Int32 at ordinal 0.
            res.AddColumn("PlanID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            res.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Plannummer is a 20-character string with both the fifth and sixth arguments false.
            // The Plannummer column in ArtikelPlanungDispo has the fifth argument set instead.
            res.AddColumn("Plannummer", 2, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Bezeichnung1", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Bezeichnung2", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("DatumErstellt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // BenutzerErstellt and BenutzerGeaendert take a length of 128 in every table that has
            // them. Each is paired with the DateTime columns DatumErstellt and DatumGeaendert.
            res.AddColumn("BenutzerErstellt", 7, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("DatumGeaendert", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("BenutzerGeaendert", 9, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Planart", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("PlanungStart", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("PlanungEnde", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("Intervall", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Absatzzeitpunkt", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Memo is the only column in this file with the twelfth argument set. It is also the
            // only string column whose length argument is 0.
            res.AddColumn("Memo", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Aktiv is an Int16 with every flag false, the same pattern as IstManuell and
            // IstVerarbeitet in ArtikelPlanungDispo.
            res.AddColumn("Aktiv", 16, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelPlanungArchiv() {
            // Adds its own Int32 ArchivID at ordinal 0 ahead of PlanPosID, PlanID and Mandant, and
            // all four carry the sixth argument. The remaining columns repeat most of
            // ArtikelPlanungPositionen, without MengeBasisAuswertung, with archive columns
            // inserted before them.
            ITableInfo res = new TableInfo("ELBELORArtikelPlanungArchiv", true, true);
            res.AddColumn("ArchivID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            res.AddColumn("PlanPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("PlanID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("ArchivDatumUhrzeit", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // ArchivBenutzer takes a length of 128 like the other user columns, and ArchivText
            // takes 100. ArchivDatumUhrzeit is a DateTime with the fifth argument set.
            res.AddColumn("ArchivBenutzer", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("ArchivText", 6, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Artikelnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Datum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("MengeBasis0", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("MengeBasis1", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("DatumErstellt", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("BenutzerErstellt", 13, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("DatumGeaendert", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("BenutzerGeaendert", 15, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelPlanungDispo() {
            ITableInfo res = new TableInfo("ELBELORArtikelPlanungDispo", true, true);
            // PosID heads the table with the sixth argument. Unlike the first columns of
            // ArtikelPlanung, ArtikelPlanungArchiv and ArtikelPlanungPositionen, it leaves the
            // ninth argument false.
            res.AddColumn("PosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // PosIDParent, PlanPosID and PlanID are Int32, like the leading columns of the other
            // planning tables. Here, however, they carry the fifth argument and not the sixth.
            res.AddColumn("PosIDParent", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("PlanPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("PlanID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Plannummer", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("AuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Positionstyp", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("DatumBedarf", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("DatumStart", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // MengeBasis and MengeBasisKumuliert are both decimal. Wiederbeschaffungszeit keeps
            // the Int16 type it has in ArtikelLieferant.
            res.AddColumn("MengeBasis", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("MengeBasisKumuliert", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Wiederbeschaffungszeit", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // IstManuell and IstVerarbeitet are Int16 columns with every flag false, so they have
            // neither the fifth nor the sixth argument set.
            res.AddColumn("IstManuell", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("IstVerarbeitet", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            res.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelPlanungPositionen() {
            ITableInfo res = new TableInfo("ELBELORArtikelPlanungPositionen", true, true);
            // PlanPosID, PlanID and Mandant carry the sixth argument, and only PlanPosID also sets
            // the ninth.
            res.AddColumn("PlanPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            res.AddColumn("PlanID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            res.AddColumn("Datum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("MengeBasis0", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("MengeBasis1", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // MengeBasisAuswertung appears only in this table. ArtikelPlanungArchiv keeps
            // MengeBasis0 and MengeBasis1 but not this column.
            res.AddColumn("MengeBasisAuswertung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("DatumErstellt", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("BenutzerErstellt", 10, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("DatumGeaendert", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            res.AddColumn("BenutzerGeaendert", 12, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }

        /// <summary>
        /// Liefert eine Instanz von ITableInfo.
        /// </summary>
        public static ITableInfo GetInfoArtikelStueckliste() {
            // Two 31-character string columns, Stueckliste and Element, lead ahead of Mandant and
            // AuspraegungID, and all four carry the sixth argument. The length of 31 matches
            // Artikelnummer in the other tables.
            ITableInfo res = new TableInfo("ELBELORArtikelStueckliste", true, true);
            res.AddColumn("Stueckliste", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Element", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            res.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            res.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Menge is decimal and Sortierung is an Int32, and both have the fifth argument set.
            res.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            res.AddColumn("Sortierung", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // As in every method here, Timestamp is added last at the next ordinal, 6, before the
            // object is returned.
            res.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return res;
        }
    }
}
