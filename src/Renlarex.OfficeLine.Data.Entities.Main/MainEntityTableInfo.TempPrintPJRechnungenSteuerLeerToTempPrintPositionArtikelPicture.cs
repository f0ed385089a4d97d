/*
 * Builds schema descriptions for six temporary print tables, each as an ITableInfo holding a table
 * name and an ordered list of typed columns. Every method constructs a new TableInfo with the same
 * two true constructor flags, appends columns with ordinals rising by one from 0, and returns it,
 * so no state is shared between the methods or between calls. All six tables begin with ConnID and
 * ID, carry InfodruckId and InfodruckDatum near the front, and end with a byte[] Timestamp column.
 * The methods are static members of a partial class that implements IEntityTableInfoProvider and
 * ITableInfoProvider.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;
    using System;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes the Leer variant of the PJRechnungenSteuer tables with six columns at ordinals
        /// 0 to 5. The first five share one identical argument pattern and are followed by
        /// Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPJRechnungenSteuerLeer()
        {
            // A fresh TableInfo is constructed on every call and nothing is cached here. The table
            // name string is passed exactly as written.
            ITableInfo info = new TableInfo("tELBELORPrintPJRechnungenSteuerLeer", true, true);
            // Arguments are, in order: the column name, an ordinal, a boolean, a number, eight
            // more booleans and the CLR type. In the leading identifier columns the sixth argument
            // is true and the fifth is false.
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("PrintPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 4, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            // Timestamp is the last column of every table in this file. It is also the only column
            // given true as the third argument and true as the eighth argument.
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Matches the Leer layout exactly for ordinals 0 to 4, then inserts PrintPosType.
        /// Timestamp moves to ordinal 6, giving seven columns in total.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPJRechnungenSteuerMain()
        {
            ITableInfo info = new TableInfo("tELBELORPrintPJRechnungenSteuerMain", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("PrintPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 4, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            // PrintPosType uses the pattern that most payload columns follow: fifth argument true
            // and sixth false. This is the reverse of the identifier columns above it.
            info.AddColumn("PrintPosType", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Sum table with fourteen columns at ordinals 0 to 13. Steuersatz, a decimal, sits between
        /// PrintPosID and InfodruckId and carries their flag pattern. That makes its leading group
        /// six columns long, where Leer and Main have five.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPJRechnungenSteuerSumme()
        {
            ITableInfo info = new TableInfo("tELBELORPrintPJRechnungenSteuerSumme", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("PrintPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Because Steuersatz takes ordinal 3, InfodruckId and InfodruckDatum shift to ordinals
            // 4 and 5, one higher than in the two tables above.
            info.AddColumn("Steuersatz", 3, false, 0, false, true, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("InfodruckId", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 5, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            // The fourth argument is 100 for these two text columns. Throughout this file that
            // number is nonzero only for string columns, and it is 0 for every int, short,
            // decimal, DateTime and byte[] column.
            info.AddColumn("Steuertext", 6, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SteuertextEuro", 7, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            // The basis and the amount each appear twice, as a plain decimal and a Euro-suffixed
            // decimal, and the two share the same arguments apart from name and ordinal.
            info.AddColumn("Steuerbasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SteuerbasisEuro", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SteuerbetragEuro", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // ProzentVon is a string of width 10, not a numeric column, and it is the last payload
            // column before Timestamp takes ordinal 13.
            info.AddColumn("ProzentVon", 12, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Position table with 25 columns at ordinals 0 to 24, the last being 0x18. It has no
        /// PrintPosID, so InfodruckId and InfodruckDatum move up to ordinals 2 and 3 and the
        /// leading group is only four columns.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPositionAnzahlung()
        {
            ITableInfo info = new TableInfo("tELBELORPrintPositionAnzahlung", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            // BelPosID and VorPosID are ints with the payload pattern (fifth argument true), not
            // the identifier pattern used by the four columns before them.
            info.AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Position", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // 0x1f is 31, the width given to Artikelnummer in both position tables. Ordinals and
            // widths mix hex and decimal literals, for example 0x10 is 16 and 20 equals 0x14, so
            // convert them when checking that the sequence has no gap or repeat.
            info.AddColumn("Artikelnummer", 7, false, 0x1f, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungId", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Bezeichnung1", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferwoche", 11, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Termin", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Einzelpreis", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuercode", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Langtext, LangtextRTF, Dimensionstext and DimensionstextRTF are strings of width 0
            // with the last boolean argument true. In this file that last flag is set only on such
            // zero-width text columns, never on a width-limited string.
            info.AddColumn("Langtext", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("LangtextRTF", 0x10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Each text and RTF pair is followed by a short IstRichtext column whose fifth
            // argument is false, unlike the text columns beside it. IstSkontierfaehigDruck at 0x17
            // follows the same pattern.
            info.AddColumn("LangtextIstRichtext", 0x11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Dimensionstext", 0x12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextRTF", 0x13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextIstRichtext", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // EinzelpreisEuro and WkzEuro sit near the end, after the text columns, rather than
            // next to Einzelpreis at ordinal 13.
            info.AddColumn("EinzelpreisEuro", 0x15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("WkzEuro", 0x16, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IstSkontierfaehigDruck", 0x17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // 0x18 is 24, so Timestamp follows the 24 columns at ordinals 0 to 23 and stays last.
            info.AddColumn("Timestamp", 0x18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// The widest table here, with 59 columns at ordinals 0 to 58 (0x3a). Its first twelve
        /// columns match the Anzahlung table in order, type and arguments; the names also match,
        /// except that AuspraegungID is spelled with a capital D here. It then adds quantity,
        /// price, discount, unit, reference and attribute columns before the same Timestamp tail.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPositionArtikelEK()
        {
            ITableInfo info = new TableInfo("tELBELORPrintPositionArtikelEK", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Position", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Artikelnummer", 7, false, 0x1f, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Bezeichnung1", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferwoche", 11, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            // From ordinal 12 on, the layout diverges from the Anzahlung table, which has Termin
            // at this ordinal. Here Termin appears much later, at 0x2b.
            info.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Mengeneinheit", 13, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Einzelpreis", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gesamtpreis", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuercode", 0x10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Rabatt", 0x11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag", 0x12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Three text, RTF and IstRichtext triples (Langtext, ZubehoerTextPos and
            // Dimensionstext) fill ordinals 0x13 to 0x1b, which is 19 to 27. Each triple uses the
            // same flag pattern as in the Anzahlung table.
            info.AddColumn("Langtext", 0x13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("LangtextRTF", 20, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("LangtextIstRichtext", 0x15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZubehoerTextPos", 0x16, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ZubehoerTextPosRTF", 0x17, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ZubehoertextIstRichtext", 0x18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Dimensionstext", 0x19, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextRTF", 0x1a, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextIstRichtext", 0x1b, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Mengenberechnung", 0x1c, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mengeneinheiten", 0x1d, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Preiseinheit at 30 (0x1e) is an int. GrundMenge at 0x2e, AnzahlAuspraegungen at 50
            // and the NKS columns at 0x35 and 0x36 are shorts, so the type argument varies even
            // among count-like columns.
            info.AddColumn("Preiseinheit", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Lagerort has width 110, the second widest string in this file after BildPfad.
            info.AddColumn("Lagerort", 0x1f, false, 110, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PreiseinheitText", 0x20, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RabattText", 0x21, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ProzentText", 0x22, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BestelldatenText", 0x23, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bestellnummer", 0x24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Referenzbezeichnung1", 0x25, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Referenzbezeichnung2", 0x26, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // The Euro decimals for unit price, total and discount amount occupy ordinals 0x27 to
            // 0x29, that is 39 to 41, followed by WkzEuro as a string of width 50.
            info.AddColumn("EinzelpreisEuro", 0x27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GesamtpreisEuro", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RabattbetragEuro", 0x29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("WkzEuro", 0x2a, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Termin", 0x2b, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Restmenge", 0x2c, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RestmengenText", 0x2d, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("GrundMenge", 0x2e, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("GrundEinheit", 0x2f, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("GrundPreis", 0x30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GrundpreisText", 0x31, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AnzahlAuspraegungen", 50, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Merkmal1", 0x33, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Merkmal2", 0x34, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeNKS", 0x35, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("EinzelpreisNKS", 0x36, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Mahnstufe", 0x37, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Gewicht", 0x38, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            // IstSkontierfaehigDruck again sits just before Timestamp with the fifth argument
            // false, as in the Anzahlung table.
            info.AddColumn("IstSkontierfaehigDruck", 0x39, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // 0x3a is 58, and counting ordinal 0 that gives this table its 59 columns.
            info.AddColumn("Timestamp", 0x3a, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Picture table with six columns: the same four-column leading group as the two position
        /// tables, one path string, and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempPrintPositionArtikelPicture()
        {
            ITableInfo info = new TableInfo("tELBELORPrintPositionArtikelPicture", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            // BildPfad has width 0xff, which is 255, the widest string in this file. It is the
            // only payload column of this table.
            info.AddColumn("BildPfad", 4, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
    }
}
