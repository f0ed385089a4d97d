/*
 * Builds the column layout of nine tables, one static method per table, each creating a TableInfo
 * from the table name and two true flags and then calling AddColumn once per column with name,
 * index, eight flags around a length, and a CLR type. The methods share no state: every call
 * constructs and returns a new ITableInfo, so changing one result does not affect later calls. In
 * every method the column indices run from 0 without gaps, and the last column is a byte[]
 * Timestamp. The fourth argument is nonzero on every string column and 0 on every other column.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Class Table Infos
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Temp - Konsolidierung-Protokoll.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempKonsolidierungProtokoll()
        {
            // The table name is the first constructor argument, and the two following flags are
            // true here as in every other method of this class; the columns are then added one per
            // call in index order, 0 through 31 here, so the returned info holds 32 columns.
            ITableInfo info = new TableInfo("tELBELORKonsolidierungProtokoll", true, true);
            // The sixth argument is true for the first ten columns, ConnID at index 0 through
            // QuelleJournal at 9, and false from index 10 on, where the fifth argument is set
            // instead; no column in this method has both. The fourth argument is 0 because the
            // column is an int.
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // DatenbankMandant has length 100; unlike the Mandant columns of the other methods in
            // this class, its tenth argument stays false.
            info.AddColumn("DatenbankMandant", 1, false, 100, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("QuellePlanung", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Periode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("KtoTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("QuelleKto", 5, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("QuelleWKz", 6, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("QuelleKstArt", 7, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Anlagenbuchung", 8, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("QuelleJournal", 9, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // From Quote onward the fifth argument is true and the sixth false, and this holds
            // through ZielHabenFw at index 30, a block of 21 columns.
            info.AddColumn("Quote", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuellePlanungBezeichnung", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("QuelleJournalBezeichnung", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("QuelleWkzEw", 13, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // The six Quelle amount columns at indices 14 to 19 recur in the same order as the six
            // Ziel amounts at 25 to 30, so each Ziel column sits eleven positions after its Quelle
            // counterpart; for example QuelleSollEw at 16 pairs with ZielSollEw at 27. An amount
            // added to only one of the two runs would break that offset.
            info.AddColumn("QuelleSaldovortragEw", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuelleSaldovortragFw", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuelleSollEw", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuelleSollFw", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuelleHabenEw", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("QuelleHabenFw", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // ZielPlanung and ZielJournal are shorts like QuellePlanung and QuelleJournal, and
            // ZielKto, ZielWKz and ZielKstArt below reuse the lengths 20, 3 and 20 of their Quelle
            // columns, but the Ziel columns sit in the fifth-argument block while the Quelle ones
            // are in the sixth-argument block.
            info.AddColumn("ZielPlanung", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZielJournal", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZielKto", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ZielWKz", 23, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ZielKstArt", 24, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ZielSaldovortragEw", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZielSaldovortragFw", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZielSollEw", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZielSollFw", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZielHabenEw", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZielHabenFw", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp closes each table in this class: it is the only column with the third and
            // eighth arguments true, its type is byte[], and its index is the column count minus
            // one, here 31 for 32 columns. A column added after it would need the next index.
            info.AddColumn("Timestamp", 31, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Nothing is cached, so two calls give two independent objects.
            return info;
        }

        /// <summary>
        /// Temp - Kostenumsatz.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempKostenumsatz()
        {
            // Builds the same 17-column layout as GetInfoTempKostenumsatzBG; the two methods
            // differ only in the table name, so a column change made in one is not carried over to
            // the other.
            ITableInfo info = new TableInfo("tELBELORKostenumsatz", true, true);
            // Indices 0 (KstStelle) to 9 (Ebene) have the sixth argument true; Jahr through
            // VerdichtungAuf at 10 to 15 have the fifth instead, and Timestamp at 16 has neither.
            info.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Planung", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Mandant is the only column in this method whose tenth argument is true. The same
            // flag marks the Mandant columns of the Kreditlimit tables and of
            // tELBELORLieferantenpreise; here it comes with the sixth argument, whereas in the
            // Kreditlimit tables it comes with the fifth.
            info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Journal", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ConnID", 7, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("TaskID", 8, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Ebene", 9, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Jahr is a short in this table, while Periode at index 2 is an int.
            info.AddColumn("Jahr", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Soll", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Haben", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Saldovortrag", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Sortierung has length 132, the largest string length given anywhere in this class;
            // VerdichtungAuf below uses 20, the same as KstStelle and SaKto.
            info.AddColumn("Sortierung", 14, false, 132, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VerdichtungAuf", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - Kostenumsatz BG.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempKostenumsatzBG()
        {
            // Column for column the same as GetInfoTempKostenumsatz, from KstStelle at 0 to
            // Timestamp at 16; only the name passed to TableInfo differs.
            ITableInfo info = new TableInfo("tELBELORKostenumsatzBG", true, true);
            info.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Planung", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KstTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Journal", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ConnID", 7, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("TaskID", 8, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Ebene", 9, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Jahr", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Soll", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Haben", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Saldovortrag", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Sortierung", 14, false, 132, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VerdichtungAuf", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - Kreditlimit.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempKreditlimit()
        {
            // Builds 22 columns at indices 0 to 21; GetInfoTempKreditlimit1 repeats this list and
            // differs only in the table name and in the length of Kto.
            ITableInfo info = new TableInfo("tELBELORKreditlimit", true, true);
            // The sixth argument is true for the first five columns, Matchcode through ConnID at
            // indices 0 to 4; from Adresse at 5 through BetragWaWi at 20 the fifth argument is
            // true instead.
            info.AddColumn("Matchcode", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // WKz and WKzKK both have length 3, the same as every other WKz, Wkz or WkzEw column
            // in this class.
            info.AddColumn("WKz", 2, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WKzKK", 3, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ConnID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Adresse is an int, while MAdresse at index 6 is a string of length 62.
            info.AddColumn("Adresse", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("MAdresse", 6, false, 62, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kreditlimit", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rechnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Zahlung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RechnungKK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZahlungKK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("EULand", 12, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Gruppe", 13, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KtoArt", 14, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            // Mandant sits here in the fifth-argument block at index 15 and keeps its tenth
            // argument true, as the other Mandant columns do; in tELBELORKostenumsatz it is at
            // index 5 in the sixth-argument block.
            info.AddColumn("Mandant", 15, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("SaldoEW", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KreditlimitEW", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SaldoKK", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Besteuerung", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("BetragWaWi", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - Kreditlimit1 - Filter.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempKreditlimit1()
        {
            // Apart from the table name and the length of Kto, the 22 columns match
            // GetInfoTempKreditlimit in name, index, flags and type, and a change to one list is
            // not reflected in the other.
            ITableInfo info = new TableInfo("tELBELORKreditlimit1", true, true);
            info.AddColumn("Matchcode", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            // The length of 50 here differs from the 20 used for Kto in tELBELORKreditlimit.
            info.AddColumn("Kto", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WKz", 2, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WKzKK", 3, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ConnID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Adresse", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("MAdresse", 6, false, 62, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kreditlimit", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rechnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Zahlung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RechnungKK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ZahlungKK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("EULand", 12, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Gruppe", 13, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KtoArt", 14, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 15, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("SaldoEW", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KreditlimitEW", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SaldoKK", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Besteuerung", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("BetragWaWi", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - Lagerbewertung.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempLagerbewertung()
        {
            // Builds 12 columns: the sixth argument is true for indices 0 to 5, Artikelnummer
            // through ConnID, and the fifth for Bestand through KalkulatorischerEK at 6 to 9.
            ITableInfo info = new TableInfo("tELBELORLagerbewertung", true, true);
            // Artikelnummer is 31 long. The same length is used for Kto in
            // tELBELORLieferantenpreise.
            info.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Datum is the only DateTime column in this class that carries the sixth argument;
            // Faelligkeit in tELBELORLiquiditaetsInfo is the other DateTime column and has neither
            // flag.
            info.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Lagerkennung", 3, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FLIFOCounter", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ConnID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Bestand", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MittlererEK", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("LetzterEK", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KalkulatorischerEK", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstOhneFLIFO at index 10 has both the fifth and the sixth argument false, unlike
            // every other non-Timestamp column of this method; it is a short like IstStaffel in
            // tELBELORLieferantenpreise, which does have the fifth argument set.
            info.AddColumn("IstOhneFLIFO", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp follows at index 11, for 12 columns in all.
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - Lieferantenpreise.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempLieferantenpreise()
        {
            // Builds 10 columns, Kto through Timestamp at indices 0 to 9, with the sixth argument
            // true on the first three and the fifth on Matchcode through Mengeneinheit.
            ITableInfo info = new TableInfo("tELBELORLieferantenpreise", true, true);
            // Kto here is 31 long, matching Artikelnummer in tELBELORLagerbewertung rather than
            // the 20 used for Kto elsewhere in this class.
            info.AddColumn("Kto", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            // ConnID is at index 1 here; its position varies between tables, from 0 in
            // tELBELORKonsolidierungProtokoll and tELBELORLiquiditaetsInfoKonten to 7 in the two
            // Kostenumsatz tables, so it cannot be assumed at a fixed index.
            info.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant ends the sixth-argument block at index 2 and, as in the other methods, has
            // its tenth argument true.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Matchcode is in the fifth-argument block here with length 50, whereas both
            // Kreditlimit tables put Matchcode first, with the sixth argument true.
            info.AddColumn("Matchcode", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Einzelpreis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("IstStaffel", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Wkz", 6, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mindestmenge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Mengeneinheit", 8, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - LiquiditaetsInfo.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempLiquiditaetsInfo()
        {
            // Builds 10 columns at indices 0 to 9, with no string column, so every fourth argument
            // in this method is 0.
            ITableInfo info = new TableInfo("tELBELORLiquiditaetsInfo", true, true);
            // Only the first four columns carry the key flag. The columns from VorPosID through
            // EinzelpreisEW have both the fifth and the sixth argument set to false, like
            // IstOhneFLIFO in tELBELORLagerbewertung.
            info.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ConnID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ZKDID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Faelligkeit", 5, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Kalenderwoche", 6, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Menge", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("EinzelpreisEW", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp at index 9 is laid out as in the other tables, with the third and eighth
            // arguments true.
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Temp - LiquiditaetsInfo - Konten.
        /// </summary>
        /// <returns>Tabelleninfo</returns>
        public static ITableInfo GetInfoTempLiquiditaetsInfoKonten()
        {
            // Builds 14 columns at indices 0 to 13; ConnID, Typ and Schluessel at 0 to 2 have the
            // sixth argument true, and the ten columns from Bezeichnung to KreditlinieEW have the
            // fifth.
            ITableInfo info = new TableInfo("tELBELORLiquiditaetsInfoKonten", true, true);
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Schluessel is a string of length 20, while Typ before it is a short.
            info.AddColumn("Schluessel", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WKz", 4, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // The four amounts at 5 to 8 (Saldo, Scheckumlauf, Geldtransit, Kreditlinie) recur
            // with an EW suffix at 9 to 12 in the same order, so each EW column sits four
            // positions after its plain one; for example Saldo is at 5 and SaldoEW at 9.
            info.AddColumn("Saldo", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Scheckumlauf", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Geldtransit", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Kreditlinie", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SaldoEW", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ScheckumlaufEW", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GeldtransitEW", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KreditlinieEW", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp at index 13 is the last column, which matches the count of 14.
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
    }
}
