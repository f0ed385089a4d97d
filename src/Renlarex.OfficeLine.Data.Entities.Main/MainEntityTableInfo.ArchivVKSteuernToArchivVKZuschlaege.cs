/*
 * Describes four sales archive tables as ITableInfo schema objects, with one static method per
 * table in this part of the partial MainEntityTableInfo class. Each method creates a new TableInfo
 * from the table name and two true flags. It then adds every column by calling AddColumn with the
 * column name, a zero-based position, a flag, a number that is nonzero only for string columns,
 * eight more flags and the CLR type, and returns the result. The methods share no state and each
 * call builds a fresh object, so they can be called in any order and as often as needed.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data.Schema;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        #region KHKArchivVKSteuern
        /// <summary>
        /// Builds KHKArchivVKSteuern with seven columns at positions 0 to 6. AenderungsNr, BelID,
        /// Mandant and Steuercode are the only columns with the sixth AddColumn argument set.
        /// Steuerbasis and Steuerbetrag are the only ones with the fifth argument set.
        /// </summary>
        public static ITableInfo GetInfoArchivVKSteuern()
        {
            // All four methods in this file pass the same two true arguments after the table name.
            ITableInfo info = new TableInfo("KHKArchivVKSteuern", true, true);
            // Every table here starts with AenderungsNr as an Int32 at position 0. The position
            // passed as the second argument goes up by one per call, following the order in which
            // the columns are added.
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Mandant is an Int16 in every table, and in each table it is the only column with the
            // tenth argument set to true.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Steuercode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Steuerbasis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Steuerbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Timestamp is the last column of each table and the only one typed byte[]. It is also
            // the only column whose third and eighth arguments are true, and its number argument
            // stays 0 like that of every non-string column.
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
        #endregion
        #region KHKArchivVKStuecklisten
        /// <summary>
        /// Builds KHKArchivVKStuecklisten, the widest table in the file, with 48 columns at
        /// positions 0 to 47. Only AenderungsNr, BelPosStID and Mandant carry the sixth argument.
        /// BelPosID and BelID, at positions 3 and 4, are added like ordinary data columns with the
        /// fifth argument true.
        /// </summary>
        public static ITableInfo GetInfoArchivVKStuecklisten()
        {
            ITableInfo info = new TableInfo("KHKArchivVKStuecklisten", true, true);
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("BelPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("VorPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Referenz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // For string columns the fourth argument is a positive number that differs by column:
            // 31 for Artikelnummer, 15 for the three group columns and 50 for both Bezeichnung
            // columns. Every non-string column passes 0.
            info.AddColumn("Artikelnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("StuecklistenTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Nachweispflicht", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Artikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Hauptartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Vaterartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Bezeichnung1", 14, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Bezeichnung2", 15, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Steuercode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Steuerklasse", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Erloescode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Wareneinsatzcode", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Warenbestandcode", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Sachkonto", 21, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("SachkontoWZ", 22, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("SachkontoWB", 23, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Einzelpreis", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // EinzelpreisManuell passes false as the fifth argument. Apart from the leading
            // columns and Timestamp, the only other columns in this table that do so are
            // Lagerplatzzuordnung and MittlererEKManuell, and all three are Int16.
            info.AddColumn("EinzelpreisManuell", 25, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("EinzelpreisNks", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Gesamtpreis", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("GesamtpreisInternEW", 28, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Roherloes", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("MittlererEK", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("MengeFaktor", 31, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("MengeBasis", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // MengeBasiseinheit has the smallest string number in the file, 5.
            info.AddColumn("MengeBasiseinheit", 33, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("MengeBasisNKS", 34, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Preiseinheit", 35, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Statistikkennzeichen", 36, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Chargenpflicht", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Einzelgewicht", 38, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Sortierung is an Int32 here but an Int16 in KHKArchivVKZuschlaege, so code that
            // reads both tables cannot assume one type for this column name.
            info.AddColumn("Sortierung", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Artikelart", 40, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("RessourcenRef", 41, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Lagerplatzzuordnung", 42, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("SaveStatus", 43, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("ProjektEKBelPosID", 44, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("MittlererEKManuell", 45, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Einzeleigenmasse", 46, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Timestamp takes position 47, one past Einzeleigenmasse, so the positions in this
            // table run from 0 without gaps.
            info.AddColumn("Timestamp", 47, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
        #endregion
        #region KHKArchivVKZKD
        /// <summary>
        /// Builds KHKArchivVKZKD with 22 columns at positions 0 to 21, where the leading four
        /// columns, AenderungsNr, BelID, Mandant and ID, carry the sixth argument. Apart from those
        /// four and Timestamp, IstStandard is the only column that passes false as the fifth
        /// argument.
        /// </summary>
        public static ITableInfo GetInfoArchivVKZKD()
        {
            ITableInfo info = new TableInfo("KHKArchivVKZKD", true, true);
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("ID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Zahlungskond", 4, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Inkassoart", 5, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Nettobedingung", 6, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Skontobedingung1", 7, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Skontobedingung2", 8, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Skontoprozent1", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Skontoprozent2", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("IstStandard", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Betrag", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Faelligkeit is the only DateTime column in the four tables.
            info.AddColumn("Faelligkeit", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("KKGesellschaft", 14, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("KKNummer", 15, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("KKGueltigkeit", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("KKGenehmigung", 17, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("KKInhaber", 18, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // AZV passes 1400, the largest string number in the file. The condition and text
            // columns around it use 255, 50, 20 or 10.
            info.AddColumn("AZV", 19, false, 1400, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("BetragNichtSkontierfaehig", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
        #endregion
        #region KHKArchivVKZuschlaege
        /// <summary>
        /// Builds KHKArchivVKZuschlaege with 21 columns at positions 0 to 20. Five leading columns
        /// carry the sixth argument: AenderungsNr, BelID, ZuschlagID, VorPosID and Mandant. Mandant
        /// therefore sits at position 4 here rather than at position 2 as in the other three
        /// tables, so a lookup by position cannot assume one place for it.
        /// </summary>
        public static ITableInfo GetInfoArchivVKZuschlaege()
        {
            ITableInfo info = new TableInfo("KHKArchivVKZuschlaege", true, true);
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("ZuschlagID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("VorPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Zuschlag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("ZuschlagIntern", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("AbWert", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Sortierung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Erloescode", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Sachkonto", 10, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Steuerklasse", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Steuercode", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Steuerperiode", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Steuerbetrag", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // IstErledigt, ReverseCharge and IstSkontierfaehig are the Int16 data columns in this
            // table that pass false as the fifth argument. The other Int16 codes, such as
            // SCKennzeichen and Besteuerungsart, pass true.
            info.AddColumn("IstErledigt", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("SCKennzeichen", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("ReverseCharge", 17, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Besteuerungsart", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("IstSkontierfaehig", 19, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // As in the other tables, Timestamp closes the list, here at position 20, and the
            // method returns the info with no further setup.
            info.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return info;
        }
        #endregion
    }
}
