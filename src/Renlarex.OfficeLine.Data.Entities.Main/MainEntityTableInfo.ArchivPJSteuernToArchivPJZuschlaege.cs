/*
 * Builds the column schemas of three archive tables for MainEntityTableInfo, which exposes them
 * through IEntityTableInfoProvider and ITableInfoProvider. Each static method creates a new
 * TableInfo from the table name and two true flags, calls AddColumn once per column in ascending
 * position order, and returns the result. Nothing is cached or shared, so every call yields a new,
 * independent schema. All three tables start with a block of int and short columns, include a
 * Mandant column with its own flag pattern, and end with a byte[] Timestamp column.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data.Schema;

    #region TableInfos

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Erzeugt das Tabellenschema für KHKArchivPJSteuern
        /// </summary>
        /// <returns>gibt das gefüllte TableInfo-Objekt zurück</returns>
        public static ITableInfo GetInfoArchivPJSteuern()
        {
            // Both trailing constructor flags are true for every table in this file, and the table
            // name is passed through as a plain string.
            ITableInfo result = new TableInfo("KHKArchivPJSteuern", true, true);

            // The second argument is the column position. It starts at 0 and rises by one with
            // each call, so adding a column in the middle means renumbering every later call. The
            // sixth flag is true for the first five columns here (positions 0 to 4) and false for
            // every column after them.
            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant is the only column in each table whose tenth flag is true. In all three
            // methods it is declared as a short.
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            result.AddColumn("Steuercode", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // From here on the pattern flips: the fifth flag is true and the sixth false. This
            // splits the table into a leading block of five columns (fifth false, sixth true) and
            // a trailing block of value columns.
            result.AddColumn("Steuerbasis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Steuerbetrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp is the only column with the third and eighth flags true. Its type is
            // byte[], its fourth argument is 0, and it is added last, at position 7, so this table
            // has eight columns.
            result.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The schema is returned exactly as assembled, with no check on positions, names or
            // duplicates.
            return result;
        }

        /// <summary>
        /// Erzeugt das Tabellenschema für KHKArchivPJStuecklisten
        /// </summary>
        /// <returns>gibt das gefüllte TableInfo-Objekt zurück</returns>
        public static ITableInfo GetInfoArchivPJStuecklisten()
        {
            // Uses the same construction flags as the other two tables. Its leading five columns
            // differ only in that BelPosStID takes position 1, where the other tables have BelID.
            ITableInfo result = new TableInfo("KHKArchivPJStuecklisten", true, true);

            // As before, the sixth flag is true for positions 0 to 4 only: AenderungsNr,
            // BelPosStID, Erfassungstyp, Mandant and Steuercode.
            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // BelPosID and BelID follow the leading block as ordinary value columns, with the
            // fifth flag true and the sixth false. This differs from BelID in the other two
            // tables, where it sits in the leading block.
            result.AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("VorPosStID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Referenz", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The fourth argument is nonzero only for string columns: 31 here, 15 for the three
            // Artikelgruppe columns, 50 for Bezeichnung1 and Bezeichnung2, 20 for the Sachkonto
            // columns and RessourcenRef, and 5 for MengeBasiseinheit. Every non-string column
            // passes 0.
            result.AddColumn("Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("AuspraegungID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("StuecklistenTyp", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Nachweispflicht", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Artikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Hauptartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Vaterartikelgruppe", 14, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Bezeichnung1", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Bezeichnung2", 16, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Steuercode", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Steuerklasse", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Erloescode", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Wareneinsatzcode", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Warenbestandcode", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Sachkonto", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("SachkontoWZ", 23, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("SachkontoWB", 24, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Einzelpreis", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // EinzelpreisManuell is one of three short columns after the leading block whose fifth
            // flag is false. The other two are Lagerplatzzuordnung (position 43) and
            // MittlererEKManuell (position 46).
            result.AddColumn("EinzelpreisManuell", 26, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("EinzelpreisNks", 27, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Gesamtpreis", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GesamtpreisInternEW", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Roherloes", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MittlererEK", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeFaktor", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeBasis", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeBasiseinheit", 34, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("MengeBasisNKS", 35, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Preiseinheit", 36, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Statistikkennzeichen", 37, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Chargenpflicht", 38, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Einzelgewicht", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Sortierung", 40, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Artikelart", 41, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("RessourcenRef", 42, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Lagerplatzzuordnung", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("SaveStatus", 44, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("ProjektEKBelPosID", 45, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("MittlererEKManuell", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Einzeleigenmasse", 47, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp closes the list at position 48. Positions 0 through 48 therefore cover 49
            // columns, and the sequence has no gaps.
            result.AddColumn("Timestamp", 48, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return result;
        }

        /// <summary>
        /// Erzeugt das Tabellenschema für KHKArchivPJZuschlaege
        /// </summary>
        /// <returns>gibt das gefüllte TableInfo-Objekt zurück</returns>
        public static ITableInfo GetInfoArchivPJZuschlaege()
        {
            // Created with the same name-plus-two-true-flags pattern as the other tables, but its
            // leading block is wider.
            ITableInfo result = new TableInfo("KHKArchivPJZuschlaege", true, true);

            // The sixth flag is true for the first seven columns here, positions 0 to 6. That is
            // two more than in the other two tables, because ZuschlagID, VorPosID and
            // Steuerperiode join the block.
            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("ZuschlagID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("VorPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Steuerperiode", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Erfassungstyp", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant sits at position 6 here instead of 3, at the end of the seven-column leading
            // block. It is still the only column with the tenth flag true.
            result.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Zuschlag and ZuschlagIntern, like every decimal column in this file, pass 0 as the
            // fourth argument and true as the fifth flag.
            result.AddColumn("Zuschlag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("ZuschlagIntern", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("AbWert", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Sortierung", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Erloescode", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Sachkonto uses a fourth argument of 20 here, the same as in KHKArchivPJStuecklisten.
            result.AddColumn("Sachkonto", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Steuerklasse", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Steuercode", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Steuerbetrag", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstErledigt, GGErfuelltProjekt, ReverseCharge and IstSkontierfaehig are short
            // columns with the fifth flag false. Other short columns in this table, such as
            // SCKennzeichen and Besteuerungsart, pass true.
            result.AddColumn("IstErledigt", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("GGBerechnet", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GGErfuelltProjekt", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("SCKennzeichen", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("ReverseCharge", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Besteuerungsart", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("IstSkontierfaehig", 22, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp is again last, at position 23, giving 24 columns in total. Its flag
            // pattern matches the Timestamp columns of the other two tables exactly.
            result.AddColumn("Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Each call returns its own new schema object, so changing it does not affect a schema
            // obtained from an earlier call.
            return result;
        }
    }
    #endregion
}
