/*
 * Builds in-memory schema descriptions for six database tables, one static method per table, each
 * returning a new ITableInfo. Every method creates a TableInfo from the table name and two flags,
 * then calls AddColumn once per column in ordinal order from 0 upward. Each call passes the column
 * name, its ordinal, a fixed set of per-column settings and the CLR type of the column. The
 * methods read and write no shared state and do not call one another, so they can run in any
 * order, and each call yields an independent object.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {

        /// <summary>
        /// Describes the KHKPpsRessourcenPositionen table as 63 columns, ordinals 0 through 62.
        /// Mandant and BelPosID are the only columns here with the sixth argument true, so any edit
        /// to that group has to keep the flag on exactly those two entries.
        /// </summary>
        public static ITableInfo GetInfoPpsRessourcenPositionen()
        {
            // The two flags after the table name are true in every method here, so the six
            // descriptions differ only in table name and columns.
            ITableInfo t = new TableInfo("KHKPpsRessourcenPositionen", true, true);
            // Arguments after the ordinal have one shape in every call: a flag, a number, eight
            // more flags, then the type. In this file the number is nonzero only on string
            // columns, for example 31 here and 4 for Variante. Numeric, DateTime and byte[]
            // columns always pass 0.
            t.AddColumn("Artikelnummer", 0, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Variante", 1, false, 4, false, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("AuspraegungIDKopf", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Mandant appears in all six tables as a short column. It is the only column in any of
            // them with the tenth argument true, and it always has the sixth argument true as
            // well.
            t.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("Position", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Ressourcetyp is the first column with the fifth argument true. Every column before
            // it, including Mandant and Position, passes false there.
            t.AddColumn("Ressourcetyp", 5, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Ressourcenummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Arbeitsgangnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Dimensionstext is a string passed with number 0 and the last flag true. In this file
            // that combination appears only here and on Meldung, Text and ErrorMsg, and no other
            // string column passes 0.
            t.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            t.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("MengeNKS", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("MengeBerechnung", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("MengeDimensionen", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Umrechnungsfaktor", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstEinmalmenge", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("Ruestzeittext", 16, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Ruestzeit", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Stueckzeittext", 18, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Stueckzeit", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Pufferzeittext", 20, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Pufferzeit", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Ueberlappungzeittext", 22, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Ueberlappungzeit", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Ueberlappungmenge", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Preis", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Lagermengeneinheit", 26, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Transportzeittext", 27, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Transportzeit", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("AusfuehrungsArtAG", 29, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("AuspraegungID", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("PlatzID", 31, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // BelPosID is the only column of this table with the ninth argument true.
            // KHKPpsRueckmeldungen also has an int BelPosID column, but there it sets neither the
            // sixth nor the ninth argument.
            t.AddColumn("BelPosID", 32, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            t.AddColumn("IstGeloescht", 33, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("IstOffen", 34, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("PositionExtern", 35, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("PositionExternPraefix", 36, false, 9, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("PositionExternSuffix", 37, false, 9, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Materialteileart", 38, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Auspraegungstyp", 39, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Planzeit", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Planzeittext", 41, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Ueberlappungtyp", 42, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Ueberlappungprozent", 43, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("MengeNach", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstTextuebergabe", 45, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("IstCadFixPos", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("PosVariante", 47, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("PositionCAD", 48, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Anzahl", 49, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("FormelID", 50, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("DIM1", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("DIM2", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("DIM3", 53, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Fremdfertiger", 54, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("SollEinzelpreis", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Leistungsgrad", 56, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("RessourceTypAg", 57, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("RessourceNummerAg", 58, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("PositionExternAnzeige", 59, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            // KapazAnzahlMax and MindestmengeAG pass false as the fifth argument, unlike most
            // columns near them. MindestmengeAG is the only decimal column in this table with that
            // setting.
            t.AddColumn("KapazAnzahlMax", 60, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("MindestmengeAG", 61, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // Timestamp closes every table in this file: it is a byte[] column and the only kind
            // with the third and eighth arguments true. Its ordinal is always the column count
            // minus one, here 62 of 63. Because ordinals run without gaps from 0, a column
            // inserted before it must shift Timestamp and every later ordinal by one to keep that
            // pattern.
            t.AddColumn("Timestamp", 62, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Describes KHKPpsRueckmeldungen with 59 columns, ordinals 0 to 58. RueckmeldungID and
        /// BatchID both set the sixth and ninth arguments, the same pair BelPosID gets in the
        /// positions table. Mandant sets the sixth and tenth arguments, as it does in every table.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungen()
        {
            ITableInfo t = new TableInfo("KHKPpsRueckmeldungen", true, true);
            // RueckmeldungID is int here and is also the int first column of the Chargen, Fibu and
            // Lager tables. In those three tables it has the sixth argument true but not the
            // ninth.
            t.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            t.AddColumn("BatchID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            t.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("Typ", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("BelPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Arbeitsplatznummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Mitarbeiternummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("IstRuesten", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("DatumZeitStart", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            t.AddColumn("DatumZeitEnde", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            t.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("MengeGut", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstEnde", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("AuspraegungID", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("PlatzID", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("LagerJobID", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // RueckmeldungIDVerursacher has the same int type as RueckmeldungID but, unlike it,
            // sets the fifth argument and not the sixth or ninth.
            t.AddColumn("RueckmeldungIDVerursacher", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Status", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Meldung, like Text below, is a string column with number 0 and the last flag set,
            // the combination noted for Dimensionstext.
            t.AddColumn("Meldung", 20, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            t.AddColumn("IstArbeitsplatzkosten", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstLohnkosten", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstEinzelpreis", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("EinzelpreisManuell", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("IstGesamtpreis", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("WKz", 26, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Text", 27, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            t.AddColumn("Lieferant", 28, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("IstApkostenRuesten", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstApkostenBetrieb", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstLokostenRuesten", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstLokostenBetrieb", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstApkostenRuestenGes", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstApkostenBetriebGes", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstLokostenRuestenGes", 35, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstLokostenBetriebGes", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Stillstandnummer", 37, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Zusatzkosten", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Pause", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstPausenabzug", 40, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("LagerBuchID", 41, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Projekt", 42, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("FibuUebergabe", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("Schwund", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Werkzeugnummer", 45, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("IstEinmalPreis", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("Arbeitsplatzanteil", 47, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Lohnanteil", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstManuell", 49, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("Referenz", 50, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("StatusBatch", 51, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // UserErstellt and Usergeaendert are the only columns in this file with number 128,
            // the largest value passed anywhere here. The two Datum columns that follow them are
            // DateTime.
            t.AddColumn("UserErstellt", 52, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Usergeaendert", 53, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Datumerstellt", 54, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            t.AddColumn("Datumgeaendert", 55, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            t.AddColumn("UnterRmAuto", 56, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("IstVerursacherManuell", 57, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp takes ordinal 58 here, again last and with the same arguments as in every
            // other table.
            t.AddColumn("Timestamp", 58, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Describes ELBELORPpsRueckmeldungenChargen in 11 columns. Seven of them, RueckmeldungID
        /// through BestandsID, have the sixth argument true, the largest such group in this file,
        /// and none of the seven sets the ninth.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenChargen()
        {
            // The table name starts with ELBELOR, as do the Fibu and FibuLog tables, while the
            // other three tables start with KHK. Each name is passed as written.
            ITableInfo t = new TableInfo("ELBELORPpsRueckmeldungenChargen", true, true);
            t.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("BatchID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Charge is the only string column in that group of seven and is passed with number
            // 50.
            t.AddColumn("Charge", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            t.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("PlatzID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("SplitIndex", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            t.AddColumn("BestandsID", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Menge, KZBestandBuchen and MengeLPGebucht have the same arguments and types as the
            // columns of the same names in KHKPpsRueckmeldungenLager. Keeping the two tables alike
            // therefore means editing both methods.
            t.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("MengeLPGebucht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Describes ELBELORPpsRueckmeldungenFibu in 9 columns. RueckmeldungID, FibuTan and Mandant
        /// have the sixth argument true, and no column sets the ninth.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenFibu()
        {
            ITableInfo t = new TableInfo("ELBELORPpsRueckmeldungenFibu", true, true);
            t.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("FibuTan", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("UebergabeDatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            t.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("SummeLohn", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("SummeMaterial", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("IstStorno", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Describes ELBELORPpsRueckmeldungenFibuLog, the smallest table here at 5 columns. LogID
        /// has the sixth and ninth arguments true, like RueckmeldungID in KHKPpsRueckmeldungen, and
        /// Mandant is the only other column with the sixth set.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenFibuLog()
        {
            ITableInfo t = new TableInfo("ELBELORPpsRueckmeldungenFibuLog", true, true);
            t.AddColumn("LogID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            t.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("DatumZeit", 2, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // ErrorMsg uses the same combination as Dimensionstext, Meldung and Text: number 0
            // with the last flag true.
            t.AddColumn("ErrorMsg", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            t.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

        /// <summary>
        /// Describes KHKPpsRueckmeldungenLager in 10 columns; RueckmeldungID, BatchID, PlatzID,
        /// Mandant and SplitIndex have the sixth argument true. Compared with the Chargen table, it
        /// has LagerbuchungID instead of Charge and BestandsID, and it lists PlatzID before
        /// Mandant. As a result, columns with the same name have different ordinals: Mandant is 3
        /// in both, but PlatzID is 2 here and 4 there, and SplitIndex is 4 here and 5 there.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenLager()
        {
            ITableInfo t = new TableInfo("KHKPpsRueckmeldungenLager", true, true);
            t.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("BatchID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            t.AddColumn("SplitIndex", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // LagerbuchungID is an int with the fifth argument set and the sixth clear, unlike the
            // five columns before it.
            t.AddColumn("LagerbuchungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            t.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            t.AddColumn("KZBestandBuchen", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            t.AddColumn("MengeLPGebucht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Ordinal 9 makes Timestamp the last of 10 columns, the same layout every method in
            // this file ends with.
            t.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return t;
        }

    }
}
