/*
 * Builds in-memory column descriptions for nine database tables whose names begin with
 * KHKEKBelege: one for positions, five for detail rows tied to a position, and three tied to a
 * document by BelID. Each static method creates a new TableInfo for one table name and then
 * registers every column through AddColumn. Each call passes the column name, a zero-based
 * ordinal, a flag, a length, eight more flags and the CLR type of the values. The methods read and
 * write no shared state, so they can be called in any order and any number of times. Every table
 * ends with a Timestamp column of type byte[].
 */
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        #region Table definitions

        /// <summary>
        /// Describes KHKEKBelegePositionen, the widest table here, and returns it to the caller.
        /// The 79 AddColumn calls run from ordinal 0 (BelPosID) to ordinal 78 (Timestamp), each
        /// ordinal one higher than the previous, so the ordinal of a column also tells its place in
        /// call order. Inserting a column in the middle changes the ordinal of every column after
        /// it.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionen()
        {
            // All nine methods pass the same pair of true flags to the TableInfo constructor, so
            // only the table name differs between tables at this step.
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionen", true, true);
            // BelPosID is the only column in this document whose ninth argument is true; its sixth
            // argument is true as well, which it shares with Mandant in this table. In the five
            // BelegePositionen detail tables BelPosID or BelPosId also has the sixth argument set,
            // but the ninth is false there.
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // In every table here Mandant is a short column whose sixth and tenth arguments are
            // both true. It is the only column with the tenth argument set, and its ordinal
            // varies: 1 here, 4 in the BedarfVerursacher table, 6 in the Referenz table.
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // For non-string types the length argument is 0 throughout; only string columns carry
            // a positive length. The fifth argument is true for most ordinary data columns like
            // this one and false for the columns whose sixth argument is true.
            tableInfo.AddColumn("BelID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Index", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // String columns carry their length in the fourth argument; the lengths used in this
            // table are 5, 15, 20, 31 and 50, and Position here takes 50.
            tableInfo.AddColumn("Position", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PosType", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Artikelnummer and the three article-group columns below are plain strings; the group
            // columns are the ones limited to 15 characters.
            tableInfo.AddColumn("Artikelnummer", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Artikelgruppe", 9, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Hauptartikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Vaterartikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("StuecklistenTyp", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Projektnummer", 13, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung1", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung2", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Steuercode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuerperiode", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Steuerklasse", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Erloescode", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Kostenstelle", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Kostentraeger", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // The six text columns from ordinal 22 to 27 have length 0 and the last flag true,
            // unlike the short strings above, which all have a positive length and the last flag
            // false. Artikelmemo at ordinal 72 follows the same pattern.
            tableInfo.AddColumn("Dimensionstext", 22, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("DimensionstextHTML", 23, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("DimensionstextRTF", 24, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Langtext", 25, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("LangtextHTML", 26, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("LangtextRTF", 27, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Lieferwoche", 28, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Liefertermin and AlterLiefertermin are System.DateTime columns with the same flag
            // pattern as the numeric data columns around them.
            tableInfo.AddColumn("Liefertermin", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("AlterLiefertermin", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Lieferavis is one of the short columns whose fifth argument is false although it is
            // not among the columns with the sixth argument set. EinzelpreisManuell, IstErledigt,
            // Seitenumbruch, Lagerplatzzuordnung, Mahnstufe, IstSkontierfaehig and the int column
            // BezugPosition share this pattern.
            tableInfo.AddColumn("Lieferavis", 31, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // The price, discount and total columns from ordinal 32 to 40 are decimal, apart from
            // the short EinzelpreisNks at 33; their scale is not given here, because the length
            // argument stays 0 for them.
            tableInfo.AddColumn("Einzelpreis", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("EinzelpreisNks", 33, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("EinzelpreisManuell", 34, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Rabatt", 35, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Rabattbetrag", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Gesamtpreis", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("GesamtpreisIntern", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("GesamtpreisInternBrutto", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("GesamtpreisInternEW", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // The quantity block runs from ordinal 41 to 53 and mixes decimal amounts, short
            // columns and unit strings of length 5; MengeEKBerechnung and MengeEKDimensionen are
            // the longer strings at 50.
            tableInfo.AddColumn("Menge", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Mengeneinheit", 42, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeArt", 43, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MengeBasis", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBasiseinheit", 45, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeBasisNKS", 46, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MengeEKEinheit", 47, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeEKUmrechnung", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeEKBerechnung", 49, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeEKDimensionen", 50, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeEKNKS", 51, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MengeEKGebinde", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeEKMindest", 53, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Preiseinheit is stored as an int, not as a decimal like the prices it sits next to.
            tableInfo.AddColumn("Preiseinheit", 54, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("IstErledigt", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Seitenumbruch", 56, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Referenzbezeichnung1", 57, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Referenzbezeichnung2", 58, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bestellnummer", 59, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nachweispflicht", 60, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Sachkonto", 61, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Chargenpflicht", 62, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Variantendruck", 63, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Artikelart", 64, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("RessourcenRef", 65, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("BildTan", 66, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Lagerplatzzuordnung", 67, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // SaveStatus is an int column with the ordinary data-column flag pattern, its fifth
            // argument true.
            tableInfo.AddColumn("SaveStatus", 68, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mahnstufe", 69, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("LetzteMahnung", 70, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Fristsetzung", 71, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Artikelmemo is the last long-text column and, at ordinal 72, is separated from the
            // other six.
            tableInfo.AddColumn("Artikelmemo", 72, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Einzeleigenmasse", 73, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Gesamteigenmasse", 74, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("SCKennzeichen", 75, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstSkontierfaehig", 76, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("BezugPosition", 77, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // The Timestamp column in every table has the third and eighth arguments true, the
            // fifth argument false and type byte[]. No other column in this document sets either
            // the third or the eighth argument, and Timestamp always takes the highest ordinal.
            tableInfo.AddColumn("Timestamp", 78, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // A new TableInfo is built on every call, so callers that change the returned object
            // do not affect later results.
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegePositionenBedarfVerursacher, whose first five columns (BelPosID,
        /// Verursachertyp, VerursacherID, VerursacherSubID, Mandant) have the sixth argument set.
        /// Only ReferenzID, ReferenzSubID and MengeBasis follow as ordinary data columns before
        /// Timestamp at ordinal 8.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionenBedarfVerursacher()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionenBedarfVerursacher", true, true);
            // Unlike the positions table, BelPosID here has the ninth argument false, so the same
            // column name appears with different flag sets in different tables.
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Verursachertyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("VerursacherID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VerursacherSubID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("ReferenzID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("ReferenzSubID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("MengeBasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegePositionenChargen with ten columns. The first column is spelled
        /// BelPosId with a lowercase d, as in the SerienNr table, while the other tables spell it
        /// BelPosID. Code that looks columns up by name may depend on that spelling.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionenChargen()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionenChargen", true, true);
            tableInfo.AddColumn("BelPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Charge is the only string column in this table. It is also the only string column in
            // the document that has the sixth argument set, apart from Seriennummer, and both have
            // length 50.
            tableInfo.AddColumn("Charge", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("BestandsID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // KZBestandBuchen has the fifth argument false, like the short flag columns of the
            // positions table; the same column appears in the Lager and SerienNr tables with the
            // same flags.
            tableInfo.AddColumn("KZBestandBuchen", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MengeLPGebucht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegePositionenLager. Its column set nearly matches the Chargen table:
        /// it swaps the Charge and BestandsID columns for LagerbuchungID and MengeBasis, and it
        /// also has ten columns ending with Timestamp at ordinal 9.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionenLager()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionenLager", true, true);
            // BelPosID, PlatzID and Mandant are the columns with the sixth argument set; here they
            // take ordinals 0, 1 and 2.
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("BelPosStID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("LagerbuchungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("MengeBasis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("KZBestandBuchen", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MengeLPGebucht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegePositionenReferenz with fifteen columns. Seven of them have the
        /// sixth argument set: BelPosID, Referenz1 to Referenz5 and Mandant. That is the largest
        /// such group in the document.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionenReferenz()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionenReferenz", true, true);
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz1", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz2", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz3", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz4", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz5", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // VorID, BelID and VorPosID are ordinary int data columns here, even though BelID has
            // the sixth argument set in the three document-level tables below.
            tableInfo.AddColumn("VorID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The two Gleichgewichtsstatistik columns are short values that are passed exactly
            // like the short flag columns of the positions table, with the fifth argument true.
            tableInfo.AddColumn("Gleichgewichtsstatistik", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GleichgewichtsstatistikReferenz", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBasis", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegePositionenSerienNr with seven columns. It is the Chargen layout
        /// with the string column Seriennummer in place of Charge and without the quantity columns.
        /// </summary>
        public static ITableInfo GetInfoEKBelegePositionenSerienNr()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegePositionenSerienNr", true, true);
            tableInfo.AddColumn("BelPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Seriennummer, at length 50, is a string column with the sixth argument set.
            tableInfo.AddColumn("Seriennummer", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("BelPosStID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("KZBestandBuchen", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegeStaffelrabatte, the first table here tied to BelID rather than
        /// BelPosID. BelID, RabattID and Mandant have the sixth argument set, followed by five data
        /// columns and Timestamp at ordinal 8.
        /// </summary>
        public static ITableInfo GetInfoEKBelegeStaffelrabatte()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegeStaffelrabatte", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("RabattID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // The four decimal columns Rabattwert, RabattProzent, AbWert and Rabattbasis share one
            // flag pattern, with Sortierung between them as the only short data column.
            tableInfo.AddColumn("Rabattwert", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("RabattProzent", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("AbWert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Sortierung", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Rabattbasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegeSteuern with six columns. BelID, Mandant and Steuercode have the
        /// sixth argument set, followed by the decimals Steuerbasis and Steuerbetrag and the
        /// Timestamp.
        /// </summary>
        public static ITableInfo GetInfoEKBelegeSteuern()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegeSteuern", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Steuercode has the sixth argument set here, but in the positions table it is an
            // ordinary data column at ordinal 16, with the fifth argument true.
            tableInfo.AddColumn("Steuercode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuerbasis", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Steuerbetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKEKBelegeVorgaenge, the smallest table here, with four columns. It holds
        /// only BelID, VorID and Mandant, all with the sixth argument set, plus Timestamp, so each
        /// row links one BelID value to one VorID value.
        /// </summary>
        public static ITableInfo GetInfoEKBelegeVorgaenge()
        {
            ITableInfo tableInfo = new TableInfo("KHKEKBelegeVorgaenge", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Timestamp takes ordinal 3 here; as in the other eight tables, it is the last column
            // registered before the TableInfo is returned.
            tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        #endregion Table definitions
    }
}
