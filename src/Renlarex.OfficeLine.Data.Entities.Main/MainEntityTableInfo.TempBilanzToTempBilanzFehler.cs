/*
 * Builds schema descriptions for four tables as ITableInfo objects, one public static method per
 * table, inside a partial class that implements IEntityTableInfoProvider and ITableInfoProvider.
 * Each method constructs its own new TableInfo from a table name and two true flags. It then
 * registers every column through AddColumn, passing a name, a zero-based ordinal, ten settings
 * (one number and nine flags) and a CLR type, and returns the filled object. The methods share no
 * state and need no particular call order. In each method the ordinals run from 0 without gaps in
 * call order, and a Byte[] Timestamp column ends the list.
 */
using System;
using System.Linq;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes the widest of the four tables: 109 columns with ordinals 0 to 108. After
        /// fifteen leading columns, one block of ten columns repeats eight times. Eight DavonWert
        /// strings, five Kostenstelle strings and the Timestamp follow. A change to the block
        /// layout has to be repeated in all eight blocks, and inserting a column shifts the ordinal
        /// of every later column.
        /// </summary>
        public static ITableInfo GetInfoTempBilanz()
        {
            // The same two true flags are passed in all four methods, so the tables differ only in
            // name and columns.
            ITableInfo info = new TableInfo("tELBELORBilanz", true, true);

            // The four leading Int32 columns are the only ones in this table with true in the
            // sixth argument, and all four pass false in the fifth.
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("colID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Bericht", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Numeric columns pass 0 as the fourth argument. The string columns up to DavonWert8
            // pass 255 or 10, while the Kostenstelle strings further down pass 0.
            info.AddColumn("Bezeichnung", 4, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Seite", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Bereich", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Titel", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Gruppe", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Numerierung", 9, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Formatierung", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Gruppensumme and Druckkennzeichen pass false in the fifth argument, as do Davon1 to
            // Davon8. Every other column between the leading four and Timestamp passes true there.
            info.AddColumn("Gruppensumme", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Druckkennzeichen", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Art", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Ebene", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Block 1 of eight holds Berichtsperiode Pos, Gruppe and Davon as Decimal, the same
            // three for Vorperiode, Vergleich as Single, two ErrorMsg strings and an Int16 Davon
            // column, ten in all. Block n starts at ordinal 15 + 10 * (n - 1); for block 3 that
            // gives 15 + 20 = 35, and Davon3 sits at 35 + 9 = 44.
            info.AddColumn("BerichtsperiodePos1", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe1", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon1", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos1", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe1", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon1", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich1", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg1", 22, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg1", 23, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            // Davon1 closes block 1 at ordinal 24. The next block resumes at 25 with the same
            // column order and settings; only the suffix digit changes.
            info.AddColumn("Davon1", 24, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos2", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe2", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon2", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos2", 28, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe2", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon2", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich2", 31, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg2", 32, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg2", 33, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon2", 34, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos3", 35, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe3", 36, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon3", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos3", 38, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe3", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon3", 40, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich3", 41, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg3", 42, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg3", 43, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon3", 44, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos4", 45, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe4", 46, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon4", 47, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos4", 48, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe4", 49, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon4", 50, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich4", 51, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg4", 52, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg4", 53, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon4", 54, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos5", 55, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe5", 56, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon5", 57, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos5", 58, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe5", 59, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon5", 60, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich5", 61, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg5", 62, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg5", 63, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon5", 64, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos6", 65, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe6", 66, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon6", 67, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos6", 68, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe6", 69, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon6", 70, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich6", 71, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg6", 72, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg6", 73, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon6", 74, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos7", 75, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe7", 76, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon7", 77, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos7", 78, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe7", 79, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon7", 80, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich7", 81, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg7", 82, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg7", 83, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Davon7", 84, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("BerichtsperiodePos8", 85, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeGruppe8", 86, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BerichtsperiodeDavon8", 87, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodePos8", 88, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeGruppe8", 89, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("VorperiodeDavon8", 90, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Vergleich8", 91, false, 0, true, false, false, false, false, false, false, false, typeof(System.Single));
            info.AddColumn("BerichtsperiodeErrorMsg8", 92, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorperiodeErrorMsg8", 93, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            // Block 8 ends here at ordinal 94 = 15 + 10 * 7 + 9, and the DavonWert columns
            // continue directly after it.
            info.AddColumn("Davon8", 94, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // One string column per block follows the blocks, each with 255 as the fourth
            // argument, so DavonWertn has ordinal 94 + n: DavonWert1 at 95 and DavonWert8 at 102.
            // A ninth block would push these columns and everything after them back by ten.
            info.AddColumn("DavonWert1", 95, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert2", 96, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert3", 97, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert4", 98, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert5", 99, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert6", 100, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert7", 101, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("DavonWert8", 102, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            // These five string columns pass 0 as the fourth argument, and they are the only
            // columns in this table with the last flag set to true.
            info.AddColumn("KostenstellenText1", 103, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("KostenstellenText2", 104, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("KostenstellenText3", 105, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("KostenstellenText4", 106, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("KostenstelleUeberschrift", 107, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            // As in the other three methods, Timestamp is the only column with true in both the
            // third and the eighth argument, it is typed Byte[], and it takes the highest ordinal.
            info.AddColumn("Timestamp", 108, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Describes a seven-column table with ordinals 0 to 6: an Int32 ConnID, three String
        /// account columns that all pass 20 as the fourth argument, and Int16 Saldo and Check. Only
        /// ConnID and KontoVon carry true in the sixth argument. In the balance table, the columns
        /// with that flag are all Int32; here one of them is an Int32 and the other a String.
        /// </summary>
        public static ITableInfo GetInfoTempBilanzBereiche()
        {
            ITableInfo info = new TableInfo("tELBELORBilanzBereiche", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // KontoVon passes false in the fifth argument and true in the sixth. KontoBis and
            // KontoVonAlt use the same fourth argument of 20 but pass the opposite pair.
            info.AddColumn("KontoVon", 1, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("KontoBis", 2, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Saldo", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Apart from the leading pair and Timestamp, Check is the only column here with false
            // in the fifth argument.
            info.AddColumn("Check", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("KontoVonAlt", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Describes a fourteen-column table with ordinals 0 to 13. Only its Int32 ConnID and ID
        /// carry true in the sixth argument, matching the first two columns of GetInfoTempBilanz.
        /// </summary>
        public static ITableInfo GetInfoTempBilanzDefinition()
        {
            ITableInfo info = new TableInfo("tELBELORBilanzDefinition", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Ebene", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Bezeichnung, Position and Gruppe pass 0 as the fourth argument and true as the last
            // flag, like the Kostenstelle strings of the balance table. The Bezeichnung column of
            // that table passes 255 and false instead.
            info.AddColumn("Bezeichnung", 3, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            // Formatierung is Int32 here but Int16 in GetInfoTempBilanz. Art below is a String
            // with 3 as its fourth argument rather than an Int16. Code that moves values between
            // the two tables has to convert them.
            info.AddColumn("Formatierung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // Vzt and Anzeige are string columns with small fourth arguments, 1 and 2
            // respectively.
            info.AddColumn("Vzt", 5, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Art", 6, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Position", 7, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("Gruppe", 8, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            // Fett, Unterstrichen and Kursiv are Int16 columns with false in the fifth argument,
            // the same settings as the Davon columns of the balance table.
            info.AddColumn("Fett", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Unterstrichen", 10, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Kursiv", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Anzeige", 12, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }

        /// <summary>
        /// Describes a six-column table with ordinals 0 to 5. Of the four tables, this is the only
        /// one in which no column has true in the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoTempBilanzFehler()
        {
            ITableInfo info = new TableInfo("tELBELORBilanzFehler", true, true);

            // ConnID keeps the Int32 type and the false fifth argument it has in the other tables,
            // but here it passes false in the sixth argument, where the other three tables pass
            // true. Code that expects ConnID to carry that flag in every table will see this table
            // differently.
            info.AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Art", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Kto uses 20 as the fourth argument, matching the account columns of
            // GetInfoTempBilanzBereiche; Beschreibung below uses 100.
            info.AddColumn("Kto", 2, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Beschreibung", 3, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
            // Mandant is the only column in all four methods with true in the tenth argument. It
            // is an Int16 and passes true in the fifth.
            info.AddColumn("Mandant", 4, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
    }

}
