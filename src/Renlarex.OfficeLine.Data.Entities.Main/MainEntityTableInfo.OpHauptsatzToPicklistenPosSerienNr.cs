/*
 * Each static method creates a new TableInfo for one KHK-prefixed table and calls AddColumn once
 * per column, in ordinal order. It then returns the result as ITableInfo. The methods share no
 * fields and read no state, so they can run in any order and each call yields its own object.
 * Every AddColumn call passes the column name, a zero-based ordinal, one boolean, a number, eight
 * more booleans and the CLR type. Every table carries a short Mandant column and ends with a
 * byte[] Timestamp column.
 */
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        #region GetInfoOpHauptsatz()
        /// <summary>
        /// Describes KHKOpHauptsatz with 63 columns, ordinals 0 through 62; the count follows from
        /// the last call, Timestamp at 62. String columns pass a nonzero fourth argument, such as
        /// 20 for KtoKo or 255 for Nettobedingung. Numeric, date and byte[] columns pass 0.
        /// </summary>
        public static ITableInfo GetInfoOpHauptsatz()
        {
            // Both trailing constructor flags are true here, as in every other method of this
            // class. The table name string is the only constructor value that differs between the
            // methods.
            ITableInfo ret = new TableInfo("KHKOpHauptsatz", true, true);
            // In every method the ordinals run from 0 in call order with no gaps. Inserting a
            // column in the middle keeps that pattern only if each later ordinal is raised by one.
            // Tan shows the most common flag pattern in this table: false, 0, then true in the
            // fifth argument and false in all others.
            ret.AddColumn("Tan", 0, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Periode", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // KtoArt passes 1 as the fourth argument, the smallest nonzero value among this
            // table's string columns, against 20 for KtoKo and OpNr.
            ret.AddColumn("KtoArt", 2, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            // KtoKo, OpNr and Mandant are the only three columns in this table with the sixth
            // argument true, and all three pass false as the fifth. Any code that reads the sixth
            // flag back sees these three together.
            ret.AddColumn("KtoKo", 3, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("OpNr", 4, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant also sets the tenth argument. Every method in this class sets it on its
            // Mandant column and on no other column, so a new table built the same way would
            // repeat that.
            ret.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("Journal", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("OpDatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Adresse", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Belegnummer", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Referenz", 10, false, 27, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Faelligkeit", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("SkontoFaelligkeit1", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("SkontoFaelligkeit2", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Zahlungskond", 14, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Inkassoart", 15, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Nettobedingung", 16, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Skontobedingung1", 17, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Skontobedingung2", 18, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Skontoprozent1", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Skontoprozent2", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("KKGesellschaft", 21, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("KKNummer", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("KKGueltigkeit", 23, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("KKInhaber", 24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("KKGenehmigung", 25, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Azv and, further down, VStVerguetung pass the largest fourth arguments in the class,
            // 1400 and 1700, while the other text columns here stop at 255.
            ret.AddColumn("Azv", 26, false, 1400, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Vertreter", 27, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("WKz", 28, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // The nine decimal columns from SRechnung through SAnzahlungEw share one flag pattern,
            // with true as the fifth argument. Like every decimal column in this class, they pass
            // 0 as the fourth.
            ret.AddColumn("SRechnung", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SRechnungNichtSkontierfaehig", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SZahlung", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SAnzahlung", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SSkonto", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SProvision", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SRechnungEw", 35, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SZahlungEw", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("SAnzahlungEw", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstAusgebucht, IstAnzahlung, IstIstVersteuerung, Klaerung, Zession, KeinMahnlauf and
            // Prenotification are short columns that pass false as the fifth argument. Journal,
            // KKGueltigkeit, IstAnzahlungsrechnung, Steuercode, Mahnstufe and Mahnlauf pass true.
            ret.AddColumn("IstAusgebucht", 38, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("IstAnzahlung", 39, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("IstAnzahlungsrechnung", 40, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("IstIstVersteuerung", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Steuercode", 42, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Memo is the only string column in this class with 0 as the fourth argument. It is
            // also the only column anywhere here with the twelfth argument true, so the two traits
            // appear together.
            ret.AddColumn("Memo", 43, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            ret.AddColumn("Klaerung", 44, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Mahnstufe", 45, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("LetzteMahnung", 46, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Mahnlauf", 47, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Zahlungsverkehr", 48, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Zession", 49, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("ZessionDatum", 50, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Zessionar", 51, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Kundeninformation", 52, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("KeinMahnlauf", 53, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("VStVerguetung", 54, false, 1700, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Prenotification", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("WSBestellNr", 56, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("WSBestellNrProduktportal", 57, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("WSProduktportal", 58, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("MandatsNummer", 59, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("ExternerTransaktionsCode", 60, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("WSWebZahlungsanbieter", 61, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is the last column of every table and the only column that sets the eighth
            // argument. Apart from the ID of KHKOpNebensatz, it is also the only one with the
            // third argument true.
            ret.AddColumn("Timestamp", 62, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoOpNebensatz()
        /// <summary>
        /// Describes KHKOpNebensatz with 20 columns, ordinals 0 through 19. Tan, Periode, KtoKo,
        /// OpNr, Mandant, IstAnzahlung and Steuercode appear in KHKOpHauptsatz under the same names
        /// and CLR types, and KtoKo and OpNr also pass the same 20.
        /// </summary>
        public static ITableInfo GetInfoOpNebensatz()
        {
            ITableInfo ret = new TableInfo("KHKOpNebensatz", true, true);
            // ID is the only column in this class whose eleventh argument is true, and the only
            // non-Timestamp column with the third argument true. It is also this table's only
            // column with the sixth argument true.
            ret.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            ret.AddColumn("Tan", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Periode", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Unlike in KHKOpHauptsatz, KtoKo, OpNr and Mandant pass true as the fifth argument
            // and false as the sixth here. Columns of the same name and type therefore carry
            // different flags in the two tables.
            ret.AddColumn("KtoKo", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("OpNr", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Mandant", 5, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("Buchungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Belegdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // The decimal amounts here drop the S prefix of the matching KHKOpHauptsatz columns,
            // for example Rechnung at ordinal 8 against SRechnung at 29. KursdiffEw has no
            // counterpart there.
            ret.AddColumn("Rechnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("RechnungNichtSkontierfaehig", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Zahlung", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Skonto", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Provision", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("RechnungEw", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("ZahlungEw", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("KursdiffEw", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstZahlung and IstAnzahlung are the only columns in this table besides ID and
            // Timestamp that pass false as the fifth argument.
            ret.AddColumn("IstZahlung", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("IstAnzahlung", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Steuercode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoPackmittel()
        /// <summary>
        /// Describes KHKPackmittel with 30 columns, ordinals 0 through 29. ID and Mandant are the
        /// only columns with the sixth argument true. Unlike in the other tables, most columns here
        /// pass false as the fifth argument; only the nine string columns from Artikelnummer to
        /// Eigentumskennung pass true.
        /// </summary>
        public static ITableInfo GetInfoPackmittel()
        {
            ITableInfo ret = new TableInfo("KHKPackmittel", true, true);
            // ID sets only the sixth argument. PickID in KHKPicklisten and PickPosID in
            // KHKPicklistenPos also set the ninth.
            ret.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("SourceId", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("ParentId", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Artikelnummer and ArtikelnummerPackmittel both pass 31, but only Artikelnummer
            // passes true as the fifth argument. KHKPicklistenPos also passes 31 for its
            // Artikelnummer, with false as the fifth.
            ret.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Kto", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Reihenfolge", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("ArtikelnummerPackmittel", 7, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Bezeichnung1", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Bezeichnung2", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Fuellmenge", 11, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("MengeArt", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Anzahl", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("DruckAnhaenger", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("LabelReport", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("MengenberechnungArt", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Stapelfaktor", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Labelkennung, Verpackungskennung and Eigentumskennung pass 1 as the fourth argument,
            // like KtoArt in KHKOpHauptsatz.
            ret.AddColumn("Labelkennung", 18, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Verpackungskennung", 19, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Eigentumskennung", 20, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Packmittelsatz", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("ImBelegEinfuegen", 22, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("MehrmengeErlaubt", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("MindermengeErlaubt", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("LaengeMM", 25, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("BreiteMM", 26, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("HoeheMM", 27, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Aktiv", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Timestamp", 29, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoPicklisten()
        /// <summary>
        /// Describes KHKPicklisten with 9 columns, ordinals 0 through 8.
        /// </summary>
        public static ITableInfo GetInfoPicklisten()
        {
            ITableInfo ret = new TableInfo("KHKPicklisten", true, true);
            // PickID sets the sixth and ninth arguments. In this class the ninth is set only here
            // and on PickPosID in KHKPicklistenPos.
            ret.AddColumn("PickID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            ret.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("Picklistenbezeichnung", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            // UserName passes 128 as the fourth argument, a value no other column in this class
            // uses.
            ret.AddColumn("UserName", 3, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Sortierung1", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Sortierung2", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Erstellungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Anzahl", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoPicklistenPos()
        /// <summary>
        /// Describes KHKPicklistenPos with 21 columns, ordinals 0 through 20. Its PickID is an int
        /// like the PickID of KHKPicklisten but sets neither the sixth nor the ninth argument. The
        /// quantities are split into six decimal columns, three ending in ZuPicken and three in
        /// Gepickt.
        /// </summary>
        public static ITableInfo GetInfoPicklistenPos()
        {
            ITableInfo ret = new TableInfo("KHKPicklistenPos", true, true);
            ret.AddColumn("PickPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            ret.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("KommissionierID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("PickID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("BelPosID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("BelPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Artikelnummer", 6, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("AuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("PlatzID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Pickdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("METyp", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            ret.AddColumn("Mengeneinheit", 11, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("MengeBasisZuPicken", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("MengeLagerZuPicken", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("MengeVKZuPicken", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Each Gepickt column sits three ordinals after the ZuPicken column with the same
            // prefix. For example, MengeBasisGepickt at 15 follows MengeBasisZuPicken at 12, and
            // MengeVKGepickt at 17 follows MengeVKZuPicken at 14.
            ret.AddColumn("MengeBasisGepickt", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("MengeLagerGepickt", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("MengeVKGepickt", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("LagerbuchungID", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("AnzahlPos", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoPicklistenPosChargen()
        /// <summary>
        /// Describes KHKPicklistenPosChargen with 5 columns. PickPosId, Charge and Mandant all set
        /// the sixth argument. This method and GetInfoPicklistenPosSerienNr spell the name
        /// PickPosId, while KHKPicklistenPos and KHKPicklistenPosFLifo use PickPosID; each string
        /// is passed exactly as written.
        /// </summary>
        public static ITableInfo GetInfoPicklistenPosChargen()
        {
            ITableInfo ret = new TableInfo("KHKPicklistenPosChargen", true, true);
            ret.AddColumn("PickPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Charge", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("MengeBasis", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The caller receives the instance just built; ret is local, so no method in this
            // class keeps a reference to it.
            return ret;
        }
        #endregion

        #region GetInfoPicklistenPosFLifo()
        /// <summary>
        /// Builds the column list for KHKPicklistenPosFLifo.
        /// </summary>
        public static ITableInfo GetInfoPicklistenPosFLifo()
        {
            // Eight columns, ordinals 0 through 7. PickPosID, BestandsID and Mandant set the sixth
            // argument. PickPosID here leaves out the ninth argument that KHKPicklistenPos sets on
            // its column of the same name.
            ITableInfo ret = new TableInfo("KHKPicklistenPosFLifo", true, true);
            ret.AddColumn("PickPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("BestandsID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("EntnahmemengeLME", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Einzelpreis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ret.AddColumn("Zugangskennung", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Eingangsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            ret.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return ret;
        }
        #endregion

        #region GetInfoPicklistenPosSerienNr()
        /// <summary>
        /// Describes KHKPicklistenPosSerienNr with 4 columns, the fewest in this class. It has the
        /// same layout as KHKPicklistenPosChargen: an int PickPosId, a string passing 50 and
        /// Mandant all set the sixth argument, and Timestamp follows.
        /// </summary>
        public static ITableInfo GetInfoPicklistenPosSerienNr()
        {
            ITableInfo ret = new TableInfo("KHKPicklistenPosSerienNr", true, true);
            ret.AddColumn("PickPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            ret.AddColumn("Seriennummer", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ret.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            ret.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // As in every other method, the returned object is new on each call, so changes a
            // caller makes to it do not reach later calls.
            return ret;
        }
        #endregion
    }
}
