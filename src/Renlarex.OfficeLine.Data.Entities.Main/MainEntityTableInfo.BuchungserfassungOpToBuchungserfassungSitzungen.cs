/*
 * Builds schema descriptors for seven tables, with one static factory method per table. Each
 * method constructs a new TableInfo, registers its columns in position order and returns it as
 * ITableInfo. The methods share no state and can be called in any order, and every call yields a
 * separate object. The tables ending in A repeat their base table with an extra int TanArchiv
 * column, and KHKBuchungserfassungSDivBG repeats KHKBuchungserfassungSDiv column for column. Every
 * table carries a short Mandant column and ends in a byte[] Timestamp column.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;
    using System;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes KHKBuchungserfassungOp with 37 columns at positions 0 through 0x24 (36). In
        /// every AddColumn call in this file the second argument counts up by one from 0 and the
        /// last argument is the CLR type. The fourth argument is nonzero only on string columns,
        /// for example 20 for OpNr and 10 for Zahlungskond.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungOp()
        {
            // Every table in this file passes the same two true flags after the table name.
            ITableInfo info = new TableInfo("KHKBuchungserfassungOp", true, true);
            // Tan, OpNr and Mandant are the only columns in this table whose sixth argument is
            // true, and each of them has the fifth argument false.
            info.AddColumn("Tan", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OpNr", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // In each table of this file, Mandant is the only column with the tenth argument true.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("OpDatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Faelligkeit", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit1", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit2", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zahlungskond", 7, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Inkassoart", 8, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // Nettobedingung and the two Skontobedingung columns share the fourth argument 0xff
            // (255).
            info.AddColumn("Nettobedingung", 9, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung1", 10, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung2", 11, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontoprozent1", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skontoprozent2", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KKGesellschaft", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKNummer", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // From here the position argument is mostly written in hex, mixed with decimal 20 and
            // 30 below. So 0x10 is 16, and the run continues 16, 17, 18, 19, 20, 21 with no gaps
            // or repeats.
            info.AddColumn("KKGueltigkeit", 0x10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KKInhaber", 0x11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKGenehmigung", 0x12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // 0x578 is 1400, so Azv has the second largest fourth argument in the file.
            info.AddColumn("Azv", 0x13, false, 0x578, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mahnstufe", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Vertreter", 0x15, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Provision", 0x16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Betrag", 0x17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BetragNichtSkontierfaehig", 0x18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skonto", 0x19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Auszifferung uses 0x7d (125) as its fourth argument, and Referenz below uses 0x1b
            // (27).
            info.AddColumn("Auszifferung", 0x1a, false, 0x7d, true, false, false, false, false, false, false, false, typeof(string));
            // Memo is the only column in the file with the twelfth argument true. It is also the
            // only string column whose fourth argument is 0.
            info.AddColumn("Memo", 0x1b, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Referenz", 0x1c, false, 0x1b, true, false, false, false, false, false, false, false, typeof(string));
            // IstAnzahlung and Zession are short columns with the fifth argument false, unlike the
            // data columns around them, which have it true.
            info.AddColumn("IstAnzahlung", 0x1d, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuercode", 30, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Zession", 0x1f, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZessionDatum", 0x20, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zessionar", 0x21, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // VStVerguetung has the largest fourth argument in the file, 1700.
            info.AddColumn("VStVerguetung", 0x22, false, 1700, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MandatsNummer", 0x23, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp closes every table here, typed byte[] and with the eighth argument true,
            // which no other column has. It takes the next position after the last data column, so
            // a column added before it pushes its position up by one.
            info.AddColumn("Timestamp", 0x24, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Same column list as GetInfoBuchungserfassungOp, with TanArchiv inserted at position 1.
        /// Every later column sits one position higher: OpNr moves from 1 to 2 and Timestamp from
        /// 0x24 (36) to 0x25 (37), giving 38 columns. Names, fourth arguments, flags and types are
        /// otherwise identical, so keeping the two tables aligned means editing both methods.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungOpA()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungOpA", true, true);
            info.AddColumn("Tan", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // TanArchiv carries the same arguments as Tan apart from its name and position. It
            // joins Tan, OpNr and Mandant as the columns here with the sixth argument true.
            info.AddColumn("TanArchiv", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OpNr", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("OpDatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Faelligkeit", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit1", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit2", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zahlungskond", 8, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Inkassoart", 9, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Nettobedingung", 10, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung1", 11, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung2", 12, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontoprozent1", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skontoprozent2", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KKGesellschaft", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKNummer", 0x10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKGueltigkeit", 0x11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KKInhaber", 0x12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKGenehmigung", 0x13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Azv", 20, false, 0x578, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mahnstufe", 0x15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Vertreter", 0x16, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Provision", 0x17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Betrag", 0x18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BetragNichtSkontierfaehig", 0x19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skonto", 0x1a, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Auszifferung", 0x1b, false, 0x7d, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Memo", 0x1c, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Referenz", 0x1d, false, 0x1b, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IstAnzahlung", 30, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuercode", 0x1f, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Zession", 0x20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZessionDatum", 0x21, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zessionar", 0x22, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VStVerguetung", 0x23, false, 1700, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MandatsNummer", 0x24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 0x25, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// KHKBuchungserfassungPeriodik has 15 columns at positions 0 to 14. ID and Mandant have
        /// the sixth argument true, and ID is the only column in this table with the ninth argument
        /// true.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungPeriodik()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungPeriodik", true, true);
            info.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Beginn", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Ende", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Periodik", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Gruppe", 5, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // Sperre and Belegdatum are short columns with the fifth argument false, unlike the
            // surrounding columns.
            info.AddColumn("Sperre", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegdatum", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegnummer", 8, false, 0x1d, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpNummer", 9, false, 0x1d, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsbetrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Betrag", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // AkzSoll and AkzHaben share the fourth argument 0x3b (59), while Belegnummer and
            // OpNummer above use 0x1d (29).
            info.AddColumn("AkzSoll", 12, false, 0x3b, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AkzHaben", 13, false, 0x3b, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// KHKBuchungserfassungSDiv has 19 columns at positions 0 to 0x12 (18). Unlike the Op,
        /// Periodik and Sitzungen tables, only ID has the sixth argument true here, and Mandant has
        /// the fifth argument true and the sixth false.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungSDiv()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungSDiv", true, true);
            // Apart from Timestamp, the ID columns of the three SDiv tables are the only columns
            // with the third argument true. They are also the only columns in the file with the
            // eleventh argument true.
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            // Tan here has the fifth argument true and the sixth false, the same pattern as the
            // data columns after it and not that of Tan in the Op tables.
            info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SaKto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 4, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BuchungsbetragNichtSkontierfaehig", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuercode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuerberechnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuersatz", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // KstRechnung is a short with the fifth argument false, while the cost-centre strings
            // after it have it true.
            info.AddColumn("KstRechnung", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstStelle", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Akz", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // EULand's fourth argument is 2 and EUUStID's is 0x0f (15).
            info.AddColumn("EULand", 15, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUUStID", 0x10, false, 0x0f, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUDreiecksgeschaeft", 0x11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 0x12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Mirrors GetInfoBuchungserfassungSDiv with TanArchiv inserted at position 3, right after
        /// Tan. SaKto moves from 3 to 4 and Timestamp from 0x12 (18) to 0x13 (19), giving 20
        /// columns.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungSDivA()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungSDivA", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // TanArchiv copies the flags of Tan just above it, with the fifth argument true and
            // the sixth false. In the Op archive table, by contrast, both carry the sixth argument
            // true.
            info.AddColumn("TanArchiv", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SaKto", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 5, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsbetrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BuchungsbetragNichtSkontierfaehig", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuercode", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuerberechnung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuersatz", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KstRechnung", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstStelle", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Akz", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EULand", 0x10, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUUStID", 0x11, false, 0x0f, true, false, false, false, false, false, false, false, typeof(string));
            // EUDreiecksgeschaeft is a short with the fifth argument false, as in the other two
            // SDiv tables.
            info.AddColumn("EUDreiecksgeschaeft", 0x12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 0x13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Repeats GetInfoBuchungserfassungSDiv apart from the table name
        /// KHKBuchungserfassungSDivBG, with the same 19 columns, positions, fourth arguments, flags
        /// and types. The two methods stay aligned only if both are edited together.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungSDivBG()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungSDivBG", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SaKto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 4, false, 0xff, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BuchungsbetragNichtSkontierfaehig", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuercode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuerberechnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuersatz", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KstRechnung", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstStelle", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Akz", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EULand", 15, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUUStID", 0x10, false, 0x0f, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUDreiecksgeschaeft", 0x11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 0x12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// KHKBuchungserfassungSitzungen has 13 columns at positions 0 to 12. Sitzung carries the
        /// same flags as ID in the Periodik table, with the sixth and ninth arguments true, and
        /// Mandant again has the sixth argument true.
        /// </summary>
        public static ITableInfo GetInfoBuchungserfassungSitzungen()
        {
            ITableInfo info = new TableInfo("KHKBuchungserfassungSitzungen", true, true);
            info.AddColumn("Sitzung", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Benutzer is the only string column in the file with the fifth argument false and the
            // sixth also false. Its fourth argument, 0x80 (128), is the largest in this table.
            info.AddColumn("Benutzer", 4, false, 0x80, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Journal", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Dialog is a short with the fifth argument false, while Journal and JournalAlt beside
            // it have it true.
            info.AddColumn("Dialog", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Datum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("JournalAlt", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp closes this table at position 12, directly after JournalAlt.
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
    }
}
