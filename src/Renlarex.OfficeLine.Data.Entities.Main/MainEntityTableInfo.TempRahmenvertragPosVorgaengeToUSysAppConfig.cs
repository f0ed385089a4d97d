/*
 * Builds schema descriptions for a set of database tables, with one static factory per table that
 * returns a fresh ITableInfo on each call. Every factory takes the same path: it constructs a
 * TableInfo with the table name and two true arguments, appends columns through
 * ITableInfo.AddColumn in ascending ordinal order, and returns the object. Each AddColumn call
 * passes the column name, its zero-based ordinal, a flag, a length, eight more flags and the CLR
 * type. The factories share no state and can be called in any order, and two calls produce two
 * separate objects.
 */
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes tELBELORRahmenvertragPosVorgaenge with ten columns at ordinals 0 to 9. The
        /// sixth argument is true for the four int identifiers and for the three short columns
        /// after Typ (Mandant, DeletePos, NewPos). It is false for Typ, BelPosIDDel and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempRahmenvertragPosVorgaenge()
        {
            // The `as ITableInfo` casts below cannot yield null. ret is returned where an
            // ITableInfo is expected, so TableInfo implements that interface, and every cast
            // succeeds. Typ is the only string column in this table, with a length of 2.
            var ret = new TableInfo("tELBELORRahmenvertragPosVorgaenge", true, true);
            (ret as ITableInfo).AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RahmenId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RavPosId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("VorPosId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Typ", 4, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("DeletePos", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("NewPos", 7, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("BelPosIDDel", 8, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Timestamp is added last in every factory of this class, typed byte[] and with the
            // third and eighth arguments true. No other column in the class passes true as the
            // eighth argument, so a column added after it breaks that shared pattern.
            return ret;
        }
        /// <summary>
        /// Describes tKHKRAVPosReport with 21 columns. The sixth argument is true only for the
        /// first five columns: ConnID, RahmenID, Mode, ReportPosID and Mandant. The fifth argument
        /// is true for RAVPosDatum, RAVPosTyp, RAVPosDetails and every decimal from RAVPosMenge to
        /// FZIstBME. It is false for RAVZahlType, RAVPosBelegjahr, RAVPosBelegnr and RAVPosVorgang.
        /// </summary>
        public static ITableInfo GetInfoTempRAVPosReport()
        {
            // Only two strings carry a length here: RAVPosTyp at ordinal 6 passes 10, and
            // RAVPosDetails at ordinal 11 passes 200. Both pass true as the fifth argument. Every
            // non-string column passes 0 as its length.
            var ret = new TableInfo("tKHKRAVPosReport", true, true);
            (ret as ITableInfo).AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RahmenID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Mode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("ReportPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("RAVPosDatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("RAVPosTyp", 6, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("RAVZahlType", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("RAVPosBelegjahr", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("RAVPosBelegnr", 9, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RAVPosVorgang", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RAVPosDetails", 11, false, 200, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("RAVPosMenge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("RAVPosOffeneMenge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("RAVPosDispo", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("RAVPosLager", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("RAVPosVerfuegbar", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("FZGeplantBME", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("FZSollBME", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("FZIstBME", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // This table and tKHKRAVReport share ConnID, RahmenID and Mode at ordinals 0 to 2.
            // Mandant is at ordinal 4 here because ReportPosID occupies ordinal 3, while in
            // tKHKRAVReport Mandant is at ordinal 3.
            return ret;
        }
        /// <summary>
        /// Describes tKHKRAVReport with 20 columns. Several decimal amounts sit next to a short
        /// column whose name ends in Nks: BasisNks follows RAVBasismenge, GPreisFWNks follows
        /// GesamtpreisFW, and GPreisEWNks follows GesamtpreisEW. These decimals pass true as the
        /// fifth argument and the Nks shorts pass false. RAVMengeNks follows BME rather than an
        /// amount.
        /// </summary>
        public static ITableInfo GetInfoTempRAVReport()
        {
            // String lengths in this table are 50 for ArtMatchcode, 70 for Variante, 50 each for
            // KtoName1 and KtoName2, and 5 for BME. All five strings pass true as the fifth
            // argument.
            var ret = new TableInfo("tKHKRAVReport", true, true);
            (ret as ITableInfo).AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("RahmenID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Mode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("ArtMatchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Variante", 5, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("KtoName1", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("KtoName2", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("RAVBasismenge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("BasisNks", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("BME", 10, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("RAVMengeNks", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("GesamtpreisFW", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("GPreisFWNks", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("GesamtpreisEW", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("GPreisEWNks", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("GeplantBME", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("SollBME", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("IstBME", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // GeplantBME, SollBME and IstBME sit at ordinals 16 to 18 here, while tKHKRAVPosReport
            // has FZGeplantBME, FZSollBME and FZIstBME at 17 to 19. All six are decimals with the
            // fifth argument true.
            return ret;
        }
        /// <summary>
        /// Describes tELBELORSaldenbestaetigung with 13 columns and no Mandant column. The sixth
        /// argument is true only for ConnID, Adresse and KtoKo, a string of length 20. Every column
        /// after them except Timestamp passes true as the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoTempSaldenbestaetigung()
        {
            // AdresseFormatiert and MandantAdresseFormatiert are the only strings in this table
            // that pass length 0, and both pass true as the twelfth argument. Together with Value
            // in USysAppConfig, they are the only columns in the class with that argument set.
            var ret = new TableInfo("tELBELORSaldenbestaetigung", true, true);
            (ret as ITableInfo).AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Adresse", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("KtoKo", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("SaldoEW", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("AdresseFormatiert", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            (ret as ITableInfo).AddColumn("MandantAdresseFormatiert", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            (ret as ITableInfo).AddColumn("TobitFax", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("FruehesteBelegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("FruehesteMahnstufe", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("FruehesteFaelligkeit", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("FruehesteDatum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("FruehesteKontokorrent", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The five Fruehest columns at ordinals 7 to 11 mix types. FruehesteBelegnummer and
            // FruehesteKontokorrent are strings of length 20, FruehesteMahnstufe is a short, and
            // FruehesteFaelligkeit and FruehesteDatum are DateTime.
            return ret;
        }
        /// <summary>
        /// Describes tKHKSMLClassAuspraegungen with 12 columns. The sixth argument is true for the
        /// first five: ConnId, Class (length 20), Zuordnung (length 31), AuspraegungId and Merkmal
        /// (length 40). A one-character Datentyp string follows, then five value columns of
        /// different types: Auspraegung, AuspraegungTxt, AuspraegungInt, AuspraegungFloat and
        /// AuspraegungDate.
        /// </summary>
        public static ITableInfo GetInfoTempSMLClassAuspraegungen()
        {
            // Each of the five value columns after Datentyp passes true as the fifth argument. The
            // code does not tie Datentyp to any one of them.
            var ret = new TableInfo("tKHKSMLClassAuspraegungen", true, true);
            (ret as ITableInfo).AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Class", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Zuordnung", 2, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("AuspraegungId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Merkmal", 4, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Datentyp", 5, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Auspraegung", 6, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("AuspraegungTxt", 7, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("AuspraegungInt", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("AuspraegungFloat", 9, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            (ret as ITableInfo).AddColumn("AuspraegungDate", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // AuspraegungFloat is a double, not a decimal, so values stored through it follow
            // binary floating-point rounding. For example, 0.1 is held only approximately.
            return ret;
        }
        /// <summary>
        /// Describes tELBELORSteuerdifferenz with 19 columns and no Mandant. The sixth argument is
        /// false for every column, including ConnID. ConnID and Timestamp are the only columns that
        /// pass false as the fifth argument; the other 17 pass true. The string lengths are 1 for
        /// Steuerart, 3 for WKz, 20 for KtoSoll, KtoHaben and Belegnummer, and 50 for Buchungstext.
        /// </summary>
        public static ITableInfo GetInfoTempSteuerdifferenz()
        {
            // Steuerart is declared here as a one-character string, but in tELBELORSteuernachweis
            // it is a short. Code that copies between the two tables cannot assign the column
            // directly.
            var ret = new TableInfo("tELBELORSteuerdifferenz", true, true);
            (ret as ITableInfo).AddColumn("ConnID", 0, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Steuerart", 1, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Steuercode", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Umsatz", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Steuer", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("SteuerBerechnet", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("SteuerDifferenz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("WKz", 7, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Periode", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("KtoSoll", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("KtoSollTyp", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("KtoHaben", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("KtoHabenTyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Buchungstext", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Belegnummer", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Steuerattribut", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Attribut", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        /// <summary>
        /// Describes tELBELORSteuernachweis with eight columns. It is the only table here that
        /// starts with an ID column. ID passes true as the third argument, which otherwise only
        /// Timestamp does. ID is also the only column in the class that passes true as the eleventh
        /// argument.
        /// </summary>
        public static ITableInfo GetInfoTempSteuernachweis()
        {
            // Because ID takes ordinal 0, ConnID sits at ordinal 1. Every other table in this
            // class that has a ConnID column places it at ordinal 0.
            var ret = new TableInfo("tELBELORSteuernachweis", true, true);
            (ret as ITableInfo).AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            (ret as ITableInfo).AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Kennziffer", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Kto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Steuercode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Steuerart", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Betrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Both Steuercode and Steuerart are shorts here. Kennziffer is a string of length 10
            // and Kto a string of length 20. Betrag is the only decimal in the table.
            return ret;
        }
        /// <summary>
        /// Describes tKHKUICache with five columns and no ConnID. Mandant sits at ordinal 0, and
        /// Mandant, Wert and Art pass true as the sixth argument. Wert and Art are strings of
        /// length 50.
        /// </summary>
        public static ITableInfo GetInfoTempUICache()
        {
            // ReserviertAm is the only DateTime column in this table. It is also the only column
            // other than Timestamp that is neither part of the sixth-argument group nor a string.
            var ret = new TableInfo("tKHKUICache", true, true);
            (ret as ITableInfo).AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Wert", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Art", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("ReserviertAm", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Mandant passes true as the tenth argument here, as every Mandant column in this
            // class does. Only Mandant columns set that argument.
            return ret;
        }
        /// <summary>
        /// No column here sets the sixth flag, ConnId included, just as in tELBELORSteuerdifferenz.
        /// </summary>
        public static ITableInfo GetInfoTempVESRImport()
        {
            // Describes tKHKVESRImport with 22 columns. ConnId and IstTyp4 pass false as the fifth
            // argument, and every later column except Timestamp passes true. Most strings are
            // length 50. Wkz and WkzEinzahlungstaxen are length 3, and Adresse is an int rather
            // than a string.
            var ret = new TableInfo("tKHKVESRImport", true, true);
            (ret as ITableInfo).AddColumn("ConnId", 0, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("IstTyp4", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Transaktionsart", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("TeilnehmerNr", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Referenznummer", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("BESRTeilnehmer", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Sachkonto", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("OPNr", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("KundenNr", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Adresse", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Wkz", 10, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Betrag", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Skonto", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Aufgabedatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("Verarbeitungsdatum", 14, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("Gutschriftsdatum", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            (ret as ITableInfo).AddColumn("MikrofilmNr", 16, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("WkzEinzahlungstaxen", 17, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Einzahlungstaxen", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            (ret as ITableInfo).AddColumn("Status", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Rejectcode", 20, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Status is a short and Rejectcode a string of length 50. Neither passes true as the
            // sixth argument, since no column in this table does.
            return ret;
        }
        /// <summary>
        /// Describes tELBELORWaehrungenkurse with eight columns. The sixth argument is true for
        /// ConnID, Wkz (length 3), Periode and Mandant. The three rates, Kurs, Mittelkurs and
        /// Briefkurs, pass true as the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoTempWaehrungenkurse()
        {
            // The three rates are typed double, like AuspraegungFloat, not decimal like the
            // amounts in the other tables. Values read into them are therefore subject to binary
            // rounding.
            var ret = new TableInfo("tELBELORWaehrungenkurse", true, true);
            (ret as ITableInfo).AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Wkz", 1, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            (ret as ITableInfo).AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("Kurs", 4, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            (ret as ITableInfo).AddColumn("Mittelkurs", 5, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            (ret as ITableInfo).AddColumn("Briefkurs", 6, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            (ret as ITableInfo).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Wkz here has length 3, matching WKz in tELBELORSteuerdifferenz and Wkz in
            // tKHKVESRImport. Periode is an int, as it is in tELBELORSteuerdifferenz.
            return ret;
        }
        /// <summary>
        /// Unlike the other factories in this class, this one is not named GetInfoTemp. Its table
        /// name carries no tELBELOR or tELBELOR prefix.
        /// </summary>
        public static ITableInfo GetInfoUSysAppConfig()
        {
            // Describes USysAppConfig with eight columns and no ConnID. Mandant sits at ordinal 0
            // with the tenth argument true. The six columns from Mandant to Property all pass true
            // as the sixth argument. The string lengths are 128 for UserName, 10 for App, 255 each
            // for Token and Resource, and 160 for Property.
            var ret = new TableInfo("USysAppConfig", true, true);
            (ret as ITableInfo).AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            (ret as ITableInfo).AddColumn("UserName", 1, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("App", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Token", 3, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Resource", 4, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Property", 5, false, 160, false, true, false, false, false, false, false, false, typeof(string));
            (ret as ITableInfo).AddColumn("Value", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            (ret as ITableInfo).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Value passes length 0 with the fifth and twelfth arguments true, the same
            // combination used by the two formatted address columns in tELBELORSaldenbestaetigung.
            return ret;
        }
    }
}
