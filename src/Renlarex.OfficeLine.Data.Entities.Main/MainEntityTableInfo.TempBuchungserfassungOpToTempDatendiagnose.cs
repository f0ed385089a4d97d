/*
 * Builds the column schemas for eight database tables as ITableInfo objects, with one static
 * method per table. Each method creates a TableInfo from the table name and two true flags, then
 * calls AddColumn once per column in ordinal order, and returns the object. No instance is cached,
 * so every call yields a new object, and the methods share no state and need no particular call
 * order. Every table ends with a byte[] Timestamp column at its highest ordinal, and every table
 * has a ConnID, an ID column, or both, near the front.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes tKHKBuchungserfassungOp with 42 columns. The ordinal argument equals the
        /// position of each call, from 0 to 41, with no gaps or repeats. ConnID, Erfassung and OpNr
        /// are the only columns here whose sixth argument is true. No column in this table sets the
        /// tenth or eleventh argument.
        /// </summary>
        public static ITableInfo GetInfoTempBuchungserfassungOp()
        {
            // The two true arguments after the table name are the same in all eight methods of
            // this file, so the tables differ only in their names and columns.
            ITableInfo info = new TableInfo("tKHKBuchungserfassungOp", true, true);
            // The fourth argument is 0 for int, short, decimal and DateTime columns. String
            // columns carry a positive number there, for example 20 for OpNr. Memo is the one
            // string column in this table that keeps 0.
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Erfassung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("OpNr", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // From OpDatum on, most columns set the fifth argument to true. It is false only for
            // the three leading columns, IstAnzahlung, IstEigentuemer, IstAuszifferung, Zession
            // and Timestamp.
            info.AddColumn("OpDatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Faelligkeit", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit1", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SkontoFaelligkeit2", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zahlungskond", 7, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Inkassoart", 8, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Nettobedingung", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung1", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontobedingung2", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Skontoprozent1", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skontoprozent2", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KKGesellschaft", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKNummer", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKGueltigkeit", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KKInhaber", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KKGenehmigung", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Azv (1400) and VStVerguetung (1700) carry the two largest string sizes in this
            // table.
            info.AddColumn("Azv", 19, false, 1400, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mahnstufe", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Vertreter", 21, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Provision", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Betrag", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Skonto", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Auszifferung", 25, false, 125, true, false, false, false, false, false, false, false, typeof(string));
            // Memo is the only column in this table whose twelfth argument is true, and its size
            // argument is 0 even though it is a string.
            info.AddColumn("Memo", 26, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Referenz", 27, false, 27, true, false, false, false, false, false, false, false, typeof(string));
            // IstAnzahlung, IstEigentuemer, IstAuszifferung and Zession are short columns whose
            // fifth argument is false. This sets them apart from the surrounding short columns,
            // such as Steuercode and Mahnstufe.
            info.AddColumn("IstAnzahlung", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuercode", 29, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstEigentuemer", 30, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstAuszifferung", 31, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("SRechnung", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SRechnungNichtSkontierfaehig", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SRest", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Zession", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZessionDatum", 36, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zessionar", 37, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VStVerguetung", 38, false, 1700, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSBestellNr", 39, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MandatsNummer", 40, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is the only column in this table with the third argument true, and the
            // only one with the eighth argument true. The same argument pattern closes every
            // method in this file.
            info.AddColumn("Timestamp", 41, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKBuchungserfassungSDiv with 18 columns at ordinals 0 to 17. It repeats the
        /// ConnID and Erfassung columns of the Op table at ordinals 0 and 1 with identical
        /// arguments. It then adds ID at ordinal 2, so three columns here have the sixth argument
        /// true.
        /// </summary>
        public static ITableInfo GetInfoTempBuchungserfassungSDiv()
        {
            ITableInfo info = new TableInfo("tKHKBuchungserfassungSDiv", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Erfassung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // ID sets the third, sixth and eleventh arguments to true. Apart from Timestamp, it is
            // the only column in this table with the third argument true. The same pattern marks
            // the ID or Id column of every table here except tKHKBuchungserfassungOp, which has no
            // ID column.
            info.AddColumn("ID", 2, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("SaKto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungsbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Steuercode is typed short here and in the Op table. In tKHKBuchungsnachweis it is a
            // string of size 4, so a value moved between these tables changes type.
            info.AddColumn("Steuercode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuerberechnung", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuersatz", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // KstRechnung and EUDreiecksgeschaeft are the only columns after ID and before
            // Timestamp whose fifth argument is false.
            info.AddColumn("KstRechnung", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstStelle", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Akz", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // EULand has size 2 and EUUStID has size 15. These are the smallest string sizes in
            // this table.
            info.AddColumn("EULand", 14, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUUStID", 15, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUDreiecksgeschaeft", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKBuchungserfassungTDiv with 10 columns at ordinals 0 to 9. Its first three
        /// columns, ConnID, Erfassung and ID, match those of the SDiv table argument for argument.
        /// </summary>
        public static ITableInfo GetInfoTempBuchungserfassungTDiv()
        {
            ITableInfo info = new TableInfo("tKHKBuchungserfassungTDiv", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Erfassung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ID", 2, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // IstSoll is the one column between ID and Timestamp whose fifth argument is false.
            // Every other column in that range sets it to true.
            info.AddColumn("IstSoll", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // KstStelle and KstTraeger use size 20, as in the SDiv table. Their Bez companions use
            // size 90.
            info.AddColumn("KstStelle", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstStelleBez", 5, false, 90, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraegerBez", 7, false, 90, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Betrag", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKBuchungsnachweis with 13 columns at ordinals 0 to 12. It has no Erfassung
        /// column, so ID sits at ordinal 1 directly after ConnID. Those two columns are the only
        /// ones with the sixth argument true.
        /// </summary>
        public static ITableInfo GetInfoTempBuchungsnachweis()
        {
            ITableInfo info = new TableInfo("tKHKBuchungsnachweis", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Kto", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KtoTyp", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("GegenKto", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Soll, Haben and Steuer are decimal columns with the fifth argument true, like the
            // amount columns of the other tables.
            info.AddColumn("Soll", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Haben", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // WKz has size 3, the smallest string size in this table.
            info.AddColumn("WKz", 8, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // Steuercode is a string of size 4 here, while the same column name in the Op and SDiv
            // tables is a short.
            info.AddColumn("Steuercode", 9, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Kostenrechnung is the only column between ID and Timestamp whose fifth argument is
            // false.
            info.AddColumn("Kostenrechnung", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKChefliste with 22 columns at ordinals 0 to 21. The order of the first
        /// columns is reversed compared with the Buchungserfassung tables. ID comes first at
        /// ordinal 0 and is the only column with the sixth argument true. ConnID follows at ordinal
        /// 1 with that argument false.
        /// </summary>
        public static ITableInfo GetInfoTempChefliste()
        {
            ITableInfo info = new TableInfo("tKHKChefliste", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Mandant is the only column in this table with the tenth argument true. In this file,
            // that argument is set only on Mandant columns, in four tables. Here its fifth
            // argument is false.
            info.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Bezeichnung", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Wert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Vergleichswert", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AenderungProzent", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Reihenfolge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Ueberschrift", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // LeerzeileFolgt and SeitenumbruchFolgt are shorts with the fifth argument false.
            // Ueberschrift, by contrast, keeps it true.
            info.AddColumn("LeerzeileFolgt", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("SeitenumbruchFolgt", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Konto has size 31, the same as Artikelnummer in tKHKCheflisteLieferbareAuftraege.
            info.AddColumn("Konto", 12, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // AuspraegungText has size 130, the largest string size in this table apart from
            // Bezeichnung at 255.
            info.AddColumn("AuspraegungText", 14, false, 130, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Umsatz", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Roherloes", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("FaelligerOp", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpSaldo", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AnteilUmsatz", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AnteilRoherloes", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKCheflisteLieferbareAuftraege with 32 columns at ordinals 0 to 31. It uses
        /// the same leading layout as tKHKChefliste: ID at 0 is the only column with the sixth
        /// argument true, and ConnID is at 1.
        /// </summary>
        public static ITableInfo GetInfoTempCheflisteLieferbareAuftraege()
        {
            ITableInfo info = new TableInfo("tKHKCheflisteLieferbareAuftraege", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // BelID, BelPosID and VorPosID are int columns with the fifth argument true, unlike
            // ConnID just above.
            info.AddColumn("BelID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A0Matchcode", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Lieferwoche", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Liefertermin", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegnummer", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegjahr", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("UmrechnungsFaktorLME", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Bezeichnung1", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("LagerbestandVerfuegbar", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("A0Empfaenger", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bestellt", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GGGeliefert", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // MengeBasiseinheit is a string of size 5, the smallest string size in this table.
            info.AddColumn("MengeBasiseinheit", 17, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            // Mandant sets the tenth argument true, as in tKHKChefliste. Its fifth argument is
            // true here, however, while it is false for Mandant in tKHKChefliste and
            // tKHKDataContainer.
            info.AddColumn("Mandant", 18, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Faktor", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AuspraegungID", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Index", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Sortierung", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Lagerfuehrung and Teillieferungen are the only columns between ConnID and Timestamp
            // whose fifth argument is false.
            info.AddColumn("Lagerfuehrung", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Erstanlage", 24, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Stueckliste", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Einzelpreis", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GesamtpreisInternEW", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Teillieferungen", 29, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Berechnet", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 31, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKDataContainer with 7 columns at ordinals 0 to 6. The key column is named
        /// Id rather than ID, and callers that look columns up by name see that spelling.
        /// </summary>
        public static ITableInfo GetInfoTempDataContainer()
        {
            ITableInfo info = new TableInfo("tKHKDataContainer", true, true);
            info.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // Tan, Mandant, DataContainerType and Speicherdatum all set the fifth argument to
            // false. DataContainer is the only column between Id and Timestamp with it true.
            info.AddColumn("Tan", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("DataContainerType", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Speicherdatum", 4, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            // DataContainer is a byte[] column with size int.MaxValue and the twelfth argument
            // true. It is the largest size in this file, and one of three columns here with that
            // argument set, alongside Memo and FehlerBezeichnung.
            info.AddColumn("DataContainer", 5, false, int.MaxValue, true, false, false, false, false, false, false, true, typeof(byte[]));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Describes tKHKDatendiagnose with 9 columns at ordinals 0 to 8. Four columns set the
        /// sixth argument true: ID, Pass, FehlerID and Mandant. This is the largest such group in
        /// the file.
        /// </summary>
        public static ITableInfo GetInfoTempDatendiagnose()
        {
            ITableInfo info = new TableInfo("tKHKDatendiagnose", true, true);
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Pass", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FehlerID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Mandant is the only column in this file that sets both the sixth and the tenth
            // argument to true. Its fifth argument is false.
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("PassBezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BereichBezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // FehlerBezeichnung is a string with size 0 and the twelfth argument true. It matches
            // the Memo column of tKHKBuchungserfassungOp, while PassBezeichnung and
            // BereichBezeichnung carry size 50.
            info.AddColumn("FehlerBezeichnung", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Fehler", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp closes this table with the same argument pattern used for Timestamp in
            // every method of this file.
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
    }
}
