/*
 * Builds schema descriptions for eight archive tables, one static method per table, each returning
 * an ITableInfo with the table's name and its columns. Every method follows the same steps: it
 * creates a TableInfo from the table name and two true flags, adds each column with a zero-based
 * position, eight boolean flags, a length and a .NET type, and returns it. The methods share no
 * state, and each call constructs a new TableInfo, so they can be called in any order and as often
 * as needed. The argument patterns repeat across all eight tables, and the comments below point
 * these out so a column can be added or changed in line with its neighbours.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;

    using Renlarex.OfficeLine.Data.Schema;

    /// <summary>
    /// The main entity table info.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        /// <summary>
        /// The get info KHK archiv ek zuschlaege.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivEKZuschlaege()
        {
            // Column positions start at 0 and rise by one per call, here from 0 to 20 for 21
            // columns, so each position equals the number of columns added before it. A new column
            // would take the next number, which keeps the unbroken sequence every method in this
            // class follows.
            ITableInfo result = new TableInfo("KHKArchivEKZuschlaege", true, true);

            // The leading columns, AenderungsNr through Mandant, are the only ones here whose
            // sixth argument is true, and all of them pass false as the fifth. Every table in this
            // class opens with such a group, with AenderungsNr first and Mandant last.
            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("ZuschlagID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("VorPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // In every method Mandant is typed short and is the only column whose tenth argument
            // is true, besides being the last member of the leading group.
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // From here on the columns are outside the leading group. Most of them pass true as
            // the fifth argument. The three short flag columns further down are the exceptions.
            result.AddColumn("Zuschlag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("ZuschlagIntern", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("AbWert", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Sortierung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Erloescode", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Sachkonto is the only string column in this table and the only one with a nonzero
            // fourth argument, 20. Across all methods the fourth argument is nonzero exactly for
            // string columns and 0 for every other type.
            result.AddColumn("Sachkonto", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Steuerklasse", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Steuerperiode", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Steuercode", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Steuerbetrag", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstErledigt, like ReverseCharge and IstSkontierfaehig below, passes false as the
            // fifth argument, unlike the neighbouring short columns such as SCKennzeichen and
            // Besteuerungsart, which pass true.
            result.AddColumn("IstErledigt", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("SCKennzeichen", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("ReverseCharge", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Besteuerungsart", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("IstSkontierfaehig", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp closes every table as its last column, typed byte[]. It is the only column
            // whose third and eighth arguments are true, so each table in this class has exactly
            // one column with those flags set.
            result.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv picklisten.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPicklisten()
        {
            // Nine columns, positions 0 to 8. The leading group is short here: AenderungsNr,
            // PickID and Mandant.
            ITableInfo result = new TableInfo("KHKArchivPicklisten", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PickID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Picklistenbezeichnung (50) and UserName (128) are strings with a nonzero fourth
            // argument. 128 is the largest value passed in this class, and both pass false as the
            // fifth argument.
            result.AddColumn("Picklistenbezeichnung", 3, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("UserName", 4, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            // Sortierung1 passes false as the fifth argument while Sortierung2 passes true, so the
            // two otherwise identical short columns differ only in that flag.
            result.AddColumn("Sortierung1", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Sortierung2", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Erstellungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv picklisten pos.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPicklistenPos()
        {
            // The widest table in this class: 29 columns, positions 0 to 28. The leading group is
            // AenderungsNr, PickPosID and Mandant.
            ITableInfo result = new TableInfo("KHKArchivPicklistenPos", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PickPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // PickID sits outside the leading group here, with a false sixth argument, whereas
            // GetInfoArchivPicklisten puts a column of the same name inside its group. The flags
            // follow each table, not the column name.
            result.AddColumn("PickID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Artikelnummer passes 31 as its fourth argument, the only odd length in this class.
            // The other string lengths are 5, 20, 50 and 128.
            result.AddColumn("Artikelnummer", 6, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("AuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PlatzID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Pickdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("METyp", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("MengeBasis", 11, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeLager", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeVK", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Mengeneinheit has the smallest nonzero fourth argument, 5, and passes false as the
            // fifth argument like Artikelnummer and A0Empfaenger below.
            result.AddColumn("Mengeneinheit", 14, false, 5, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("VorID", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Belegnummer is passed as an int with fourth argument 0 here but as a string with
            // fourth argument 20 in GetInfoArchivPJBelegeInfo, so a change to one table's column
            // does not carry over to the other.
            result.AddColumn("Belegnummer", 16, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Belegjahr", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("A0Empfaenger", 18, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("A0Matchcode", 19, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Lieferwoche", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Liefertermin", 21, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Bestellt and the three GG columns after it are decimals with the fifth argument
            // true, the same pattern as the nullable-looking amount columns in the PJ tables
            // further down.
            result.AddColumn("Bestellt", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GGBestellt", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GGGeliefert", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GGBerechnet", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Lagerarbeiter", 26, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("MatchcodeLagerarbeiter", 27, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp takes position 28, the last of the 29 columns, matching its closing place
            // in every other method.
            result.AddColumn("Timestamp", 28, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv picklisten pos chargen.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPicklistenPosChargen()
        {
            // Six columns, positions 0 to 5. The column name is passed as PickPosId, with a
            // lowercase d, here and in the serial number table, but as PickPosID in the others.
            // Each literal is passed exactly as written.
            ITableInfo result = new TableInfo("KHKArchivPicklistenPosChargen", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PickPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Charge is a string with fourth argument 50 that belongs to the leading group, with
            // the sixth argument true. The group therefore holds a string between PickPosId and
            // Mandant.
            result.AddColumn("Charge", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            result.AddColumn("MengeBasis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv picklisten pos FLIFO.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPicklistenPosFLifo()
        {
            // Nine columns, positions 0 to 8. BestandsID joins AenderungsNr, PickPosID and Mandant
            // in the leading group.
            ITableInfo result = new TableInfo("KHKArchivPicklistenPosFLifo", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PickPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BestandsID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // EntnahmemengeLME and Einzelpreis are decimals and, like Zugangskennung and
            // Eingangsdatum after them, pass true as the fifth argument.
            result.AddColumn("EntnahmemengeLME", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Einzelpreis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Zugangskennung", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Eingangsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv picklisten pos serien nr.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPicklistenPosSerienNr()
        {
            // The smallest table here: five columns, positions 0 to 4. Every column but Timestamp
            // belongs to the leading group.
            ITableInfo result = new TableInfo("KHKArchivPicklistenPosSerienNr", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PickPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Seriennummer, like Charge in the batch table, is a string with fourth argument 50
            // inside the leading group.
            result.AddColumn("Seriennummer", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            result.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv pJ belege.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPJBelege()
        {
            // Thirteen columns, positions 0 to 12. The leading group is AenderungsNr, BelID,
            // Erfassungstyp and Mandant.
            ITableInfo result = new TableInfo("KHKArchivPJBelege", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Every column from Zwischensumme to BruttoOhneAZ is a decimal with the fifth argument
            // true and the fourth argument 0, so one more amount column would repeat this shape
            // with position 12 and push Timestamp to 13.
            result.AddColumn("Zwischensumme", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Nettobetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("NettobetragEW", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Steuerbetrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Bruttobetrag", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("BruttobetragEW", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Gewicht", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("BruttoOhneAZ", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }

        /// <summary>
        /// The get info KHK archiv pJ belege info.
        /// </summary>
        /// <returns>
        /// The <see cref="ITableInfo"/>.
        /// </returns>
        public static ITableInfo GetInfoArchivPJBelegeInfo()
        {
            // Twelve columns, positions 0 to 11. The leading group is five columns long here, the
            // longest in this class besides the one in GetInfoArchivEKZuschlaege.
            ITableInfo result = new TableInfo("KHKArchivPJBelegeInfo", true, true);

            result.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Sortierung is an int inside the leading group here, whereas
            // GetInfoArchivEKZuschlaege passes a Sortierung column typed short outside its group.
            result.AddColumn("Sortierung", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Erfassungstyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            result.AddColumn("Infotyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            result.AddColumn("Belegbezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Belegnummer is a string with fourth argument 20 in this table, unlike the int column
            // of the same name in GetInfoArchivPicklistenPos.
            result.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Belegdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("Skonto", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Brutto", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp takes position 11 and closes the table, so the positions again run without
            // gaps from 0 to the column count minus one.
            result.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return result;
        }
    }
}
