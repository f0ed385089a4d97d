/*
 * Builds schema descriptions for ten database tables whose names start with KHK, each returned as
 * a new ITableInfo. Each static method creates a fresh TableInfo with the table name and two true
 * flags, adds the columns in order, and returns it. The methods share no state and can be called
 * in any order. Each column call passes a name, a position, a run of flags, a length and a CLR
 * type. Every table's last column is Timestamp, typed byte[]. Mandant is added to every table
 * except the two PKonfig tables.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes KHKPJBelegePositionenReferenz with sixteen columns at positions 0 to 15. The
        /// first eight, BelPosID through Mandant, pass false then true as the fifth and sixth
        /// arguments. VorID through MengeBasis reverse that pair. The same split between a leading
        /// group and the rest appears in every method here.
        /// </summary>
        public static ITableInfo GetInfoPJBelegePositionenReferenz()
        {
            // Every TableInfo in this class is built with the same two true flags; only the table
            // name differs between methods.
            ITableInfo tableInfo = new TableInfo("KHKPJBelegePositionenReferenz", true, true);
            // The position argument must match the order of the AddColumn calls, starting at 0.
            // Inserting a column in the middle means renumbering every column after it.
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz1", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz2", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz3", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz4", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz5", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant is the only column passed true as the tenth argument. Every other table that
            // has a Mandant column keeps this pattern.
            tableInfo.AddColumn("Mandant", 7, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // From here on, each column passes true as the fifth argument and false as the sixth,
            // the reverse of the leading group above.
            tableInfo.AddColumn("VorID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosID", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Gleichgewichtsstatistik", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GleichgewichtsstatistikReferenz", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Menge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBasis", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp is the only column with the third and eighth arguments true. It is always
            // added last, here at position 15.
            tableInfo.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Each call returns a newly built object, so a caller that changes the result does not
            // affect later calls.
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJBelegePositionenSerienNr with seven columns. Six of them belong to the
        /// leading group with the sixth argument true, and Timestamp comes last.
        /// </summary>
        public static ITableInfo GetInfoPJBelegePositionenSerienNr()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJBelegePositionenSerienNr", true, true);
            tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Seriennummer is the only string column in this table. String columns are the only
            // ones given a nonzero length, here 50; other types pass 0.
            tableInfo.AddColumn("Seriennummer", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Erfassungstyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJBelegeSteuern with seven columns. The leading group is BelID,
        /// Erfassungstyp, Mandant and Steuercode, followed by the two decimal columns and
        /// Timestamp.
        /// </summary>
        public static ITableInfo GetInfoPJBelegeSteuern()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJBelegeSteuern", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Here Mandant sits in the middle of the leading group at position 2, so its position
            // is not the same from table to table.
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Steuercode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Steuerbasis and Steuerbetrag are the only columns outside the leading group, passing
            // true as the fifth argument.
            tableInfo.AddColumn("Steuerbasis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Steuerbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJBelegeStuecklisten with 48 columns, positions 0 to 47. Only BelPosStID,
        /// Erfassungstyp and Mandant form the leading group. BelPosID and BelID follow as ordinary
        /// columns, unlike in the tables above where BelPosID or BelID opens the leading group.
        /// </summary>
        public static ITableInfo GetInfoPJBelegeStuecklisten()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJBelegeStuecklisten", true, true);
            tableInfo.AddColumn("BelPosStID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // BelPosID passes true as the fifth argument here, whereas in the two BelegePositionen
            // tables it opens the leading group.
            tableInfo.AddColumn("BelPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Referenz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Artikelnummer passes length 31. The string columns in this table use lengths 31, 15,
            // 50, 20 and 5, each matching its own column.
            tableInfo.AddColumn("Artikelnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("StuecklistenTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Nachweispflicht", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Artikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Hauptartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Vaterartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung1", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung2", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Steuercode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuerklasse", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Erloescode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Wareneinsatzcode", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Warenbestandcode", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Sachkonto", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("SachkontoWZ", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("SachkontoWB", 23, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Einzelpreis", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // EinzelpreisManuell passes false for both the fifth and the sixth argument.
            // Lagerplatzzuordnung and MittlererEKManuell below do the same, and all three are
            // short.
            tableInfo.AddColumn("EinzelpreisManuell", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("EinzelpreisNks", 26, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Gesamtpreis", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("GesamtpreisInternEW", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MittlererEK", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Roherloes", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeFaktor", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBasis", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // MengeBasiseinheit is the shortest string in the file, with length 5.
            tableInfo.AddColumn("MengeBasiseinheit", 33, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MengeBasisNKS", 34, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Preiseinheit", 35, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Statistikkennzeichen", 36, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Chargenpflicht", 37, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Einzelgewicht", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Sortierung is an int here and in KHKPJRechnungen but a short in
            // KHKPJBelegeZuschlaege. Code that reads this column must take its type from the table
            // it belongs to, not from the column name.
            tableInfo.AddColumn("Sortierung", 39, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Artikelart", 40, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("RessourcenRef", 41, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Lagerplatzzuordnung is a short column that passes false for both the fifth and sixth
            // arguments.
            tableInfo.AddColumn("Lagerplatzzuordnung", 42, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("SaveStatus", 43, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("ProjektEKBelPosID", 44, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("MittlererEKManuell", 45, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Einzeleigenmasse", 46, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp closes the table at position 47, right after Einzeleigenmasse at 46.
            tableInfo.AddColumn("Timestamp", 47, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJBelegeZuschlaege with 23 columns. Its leading group has six columns:
        /// BelID, ZuschlagID, VorPosID, Steuerperiode, Erfassungstyp and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPJBelegeZuschlaege()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJBelegeZuschlaege", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("ZuschlagID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Steuerperiode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Zuschlag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("ZuschlagIntern", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("AbWert", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // In this table Sortierung is declared as a short.
            tableInfo.AddColumn("Sortierung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Erloescode", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Sachkonto", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Steuerklasse", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuercode", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuerbetrag", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstErledigt, GGErfuelltProjekt, ReverseCharge and IstSkontierfaehig all pass false
            // for both the fifth and sixth arguments, and all are short.
            tableInfo.AddColumn("IstErledigt", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGBerechnet", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("GGErfuelltProjekt", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // SCKennzeichen and Besteuerungsart below keep the usual true and false pair, even
            // though they are short like the columns above that pass false for both.
            tableInfo.AddColumn("SCKennzeichen", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("ReverseCharge", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Besteuerungsart", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstSkontierfaehig", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp is added last at position 22.
            tableInfo.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJRechnungen with fourteen columns. BelID, RechnungBelID, Erfassungstyp and
        /// Mandant form the leading group.
        /// </summary>
        public static ITableInfo GetInfoPJRechnungen()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJRechnungen", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("RechnungBelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Sortierung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Infotyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Belegbezeichnung passes length 50, while Belegnummer and Rechnungsempfaenger pass
            // 20.
            tableInfo.AddColumn("Belegbezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Belegdatum is the only DateTime column in this file. It is the reason for the using
            // System directive, which typeof(DateTime) needs here.
            tableInfo.AddColumn("Belegdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("Rechnungsempfaenger", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("RechnungPeriode", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Netto and Brutto are decimals that pass true as the fifth argument, like the other
            // non-leading numeric columns.
            tableInfo.AddColumn("Netto", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Brutto", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPJRechnungenSteuer with eight columns. It matches KHKPJBelegeSteuern except
        /// that RechnungBelID is inserted at position 1. Every later column moves up by one, so for
        /// example Steuercode is at 4 here and at 3 there.
        /// </summary>
        public static ITableInfo GetInfoPJRechnungenSteuer()
        {
            ITableInfo tableInfo = new TableInfo("KHKPJRechnungenSteuer", true, true);
            tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("RechnungBelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Steuercode still belongs to the leading group, now as its fifth member.
            tableInfo.AddColumn("Steuercode", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Steuerbasis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Steuerbetrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp ends the table at position 7.
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPKonfigAktionen with three columns: Aktion, Bezeichnung and Timestamp. It
        /// has no Mandant column, so no column here passes true as the tenth argument.
        /// </summary>
        public static ITableInfo GetInfoPKonfigAktionen()
        {
            ITableInfo tableInfo = new TableInfo("KHKPKonfigAktionen", true, true);
            // Aktion alone forms the leading group in this table.
            tableInfo.AddColumn("Aktion", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPKonfigAktionsCodes with seven columns. It also has no Mandant column. Its
        /// leading group is Aktion and UserName.
        /// </summary>
        public static ITableInfo GetInfoPKonfigAktionsCodes()
        {
            ITableInfo tableInfo = new TableInfo("KHKPKonfigAktionsCodes", true, true);
            tableInfo.AddColumn("Aktion", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // UserName passes length 128, the largest among the leading-group string columns in
            // this file.
            tableInfo.AddColumn("UserName", 1, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            // PKonfigAnwendung, PKonfigModul and PKonfigBaustein each pass length 100.
            tableInfo.AddColumn("PKonfigAnwendung", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PKonfigModul", 3, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PKonfigBaustein", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            // Debug is a short that passes false for both the fifth and sixth arguments, like the
            // flag-style columns in the Stuecklisten and Zuschlaege tables.
            tableInfo.AddColumn("Debug", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPlanungVerteilung with nine columns. Seven of them form the leading group,
        /// which includes the two string columns KstStelle and Konto, each of length 20.
        /// </summary>
        public static ITableInfo GetInfoPlanungVerteilung()
        {
            ITableInfo tableInfo = new TableInfo("KHKPlanungVerteilung", true, true);
            tableInfo.AddColumn("Planung", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Jahr, Bereich and KstTyp are short columns in the leading group, placed after
            // Mandant.
            tableInfo.AddColumn("Jahr", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Bereich", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("KstTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("KstStelle", 5, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Konto", 6, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Verteilung, with length 255, is the only column outside the leading group apart from
            // Timestamp.
            tableInfo.AddColumn("Verteilung", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is added last at position 8, as in every other table in this file.
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
    }
}
