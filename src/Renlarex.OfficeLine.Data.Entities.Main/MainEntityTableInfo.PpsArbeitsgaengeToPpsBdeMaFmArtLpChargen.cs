/*
 * Describes ten database tables as column metadata. Each static method builds a new TableInfo for
 * one table name and registers its columns in ordinal order through ITableInfo.AddColumn, passing
 * a length, a run of flags and a CLR type, then returns the result as ITableInfo. The methods
 * share no state and need no call order, since each creates its own object on every call. In every
 * table the columns that pass true in the sixth AddColumn argument come first, and Mandant is
 * among them. A byte[] Timestamp column closes every list.
 */
using System;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Builds the 34-column description of ELBELORPpsArbeitsgaenge, with ordinals 0 to 33. Each
        /// call allocates a new object, so a caller that changes the result affects no other
        /// caller. Only Arbeitsgangnummer and Mandant pass true in the sixth argument, and they
        /// take ordinals 0 and 1.
        /// </summary>
        public static ITableInfo GetInfoPpsArbeitsgaenge()
        {
            // As in the other nine builders, the constructor takes the table name and two true
            // flags, and ordinals then match call order. Across this part the length argument is
            // nonzero only for strings. Here Memo and Dimensionstext are the only strings with
            // length 0, and they are also the only columns whose twelfth argument is true.
            TableInfo tableInfo = new TableInfo("ELBELORPpsArbeitsgaenge", true, true);
            ((ITableInfo) tableInfo).AddColumn("Arbeitsgangnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Dimensionstext", 6, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Ruestzeittext", 7, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Ruestzeit", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Stueckzeittext", 9, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Stueckzeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Umrechnungsfaktor", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("TransportzeitFremdText", 12, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("TransportzeitFremd", 13, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("StueckzeitFremdText", 14, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("StueckzeitFremd", 15, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Lieferant", 16, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Artikelnummer", 17, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("AuspraegungId", 18, false, 0, false, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Planzeit", 19, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Planzeittext", 20, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Arbeitsplatznummer", 21, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Pufferzeit", 22, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Pufferzeittext", 23, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Ueberlappungzeittext", 24, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Ueberlappungzeit", 25, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Ueberlappungmenge", 26, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Ueberlappungtyp", 27, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Ueberlappungprozent", 28, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("AusfuehrungsArt", 29, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("DefaultRessourceTyp", 30, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("DefaultRessourceNummer", 31, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Aktiv", 32, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 33, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // AuspraegungId (int, ordinal 18) and Aktiv (short, ordinal 32) are the only columns
            // outside the leading pair and Timestamp that pass false in the fifth argument; every
            // other column passes true there. No column in this part passes true in both the fifth
            // and sixth arguments.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the 23-column description of KHKPpsArbeitsplaetze, with ordinals 0 to 22, led by
        /// the flagged pair Arbeitsplatznummer and Mandant. Arbeitsplatznummer has length 31 here,
        /// matching the Arbeitsplatznummer columns of the PpsArbeitsgaenge and PpsBdeAp builders.
        /// </summary>
        public static ITableInfo GetInfoPpsArbeitsplaetze()
        {
            // Unlike the other nine builders, this table name carries a different prefix, so a
            // shared prefix cannot be assumed when names are matched against this part. Both
            // boolean constructor arguments are still true.
            TableInfo tableInfo = new TableInfo("KHKPpsArbeitsplaetze", true, true);
            ((ITableInfo) tableInfo).AddColumn("Arbeitsplatznummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Schichtplannummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Wartezeittext", 7, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Wartezeit", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Leistungsgrad", 9, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("LohnkostenBetrieb", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("ArbeitsplatzkostenBetrieb", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("LohnkostenRuesten", 12, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("ArbeitsplatzkostenRuesten", 13, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Zusatzkosten", 14, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Kostenstelle", 15, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Kostentraeger", 16, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Pausenabzug", 17, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Fertigungsgemeinkostenzuschlag", 18, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("NurBarcode", 19, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Aktiv", 20, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("BdeTerminalId", 21, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Pausenabzug and Aktiv are the short columns that pass false in the fifth argument,
            // alongside the leading pair and Timestamp. Memo at ordinal 5 is the one string with
            // length 0 and the twelfth argument set. Timestamp sits last at ordinal 22 with its
            // third and eighth arguments true.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the seven-column description of ELBELORPpsArtikelSplit, whose four leading
        /// flagged columns are Mandant, ArtikelnummerQuelle, AuspraegungIDQuelle and SplitIndex.
        /// This is the only builder in this part where Mandant comes first, at ordinal 0, rather
        /// than after an identifier column.
        /// </summary>
        public static ITableInfo GetInfoPpsArtikelSplit()
        {
            // ArtikelnummerSplit and AuspraegungIDSplit mirror the Quelle columns' types and the
            // article number length of 31, but they pass true in the fifth argument and false in
            // the sixth, which is the reverse of their Quelle counterparts.
            TableInfo tableInfo = new TableInfo("ELBELORPpsArtikelSplit", true, true);
            ((ITableInfo) tableInfo).AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("ArtikelnummerQuelle", 1, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("AuspraegungIDQuelle", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("SplitIndex", 3, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("ArtikelnummerSplit", 4, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("AuspraegungIDSplit", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Of these seven columns only Timestamp at ordinal 6 has its third argument true. The
            // same holds in every builder in this part, where that flag appears only on the last,
            // byte[] column.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the 27-column description of ELBELORPpsBdeAp, led by the flagged pair BuchungsId
        /// and Mandant. BelID, BelPosID and BelAgPosId are int columns that pass true in the fifth
        /// argument, as do the DateTime columns DatumZeitStart and DatumZeitEnde at ordinals 8 and
        /// 9.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeAp()
        {
            // The six short columns IstEnde, IstRuesten, MitAP, IstGebucht, Fehler and
            // IstAnteiligeKosten pass false in the fifth argument. Fehlertext has length 255, and
            // Dimensionstext at ordinal 12 is the string with length 0 and the twelfth argument
            // set.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeAp", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Mitarbeiternummer", 2, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("BelAgPosId", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Arbeitsplatznummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Periode", 7, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitStart", 8, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitEnde", 9, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("GutMenge", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Dimensionstext", 12, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("IstEnde", 13, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("IstRuesten", 14, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Stillstandnummer", 15, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Pause", 16, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("MitAP", 17, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("IstGebucht", 18, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Fehler", 19, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Fehlertext", 20, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("RueckmeldungId", 21, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("IstAnteiligeKosten", 22, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Lieferant", 23, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("FfArtikel", 24, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("FfAuspraegungId", 25, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // FfArtikel and FfAuspraegungId use the length 31 and int type that the article
            // columns carry elsewhere in this part. Timestamp closes the list at ordinal 26.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the nine-column description of ELBELORPpsBdeImportServer, led by the flagged pair
        /// of the int ImportserverId and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeImportServer()
        {
            // Bezeichnung, with length 100, is the only string outside the leading flagged columns
            // anywhere in this part that passes false in the fifth argument. The int columns
            // Datenintervall and Importintervall pass true there.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeImportServer", true, true);
            ((ITableInfo) tableInfo).AddColumn("ImportserverId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Bezeichnung", 2, false, 100, false, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Datenintervall", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Importintervall", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("FaAbgleich", 5, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("MitarbeiterAbgleich", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("StillstandAbgleich", 7, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // FaAbgleich, MitarbeiterAbgleich and StillstandAbgleich, the short columns at
            // ordinals 5 to 7, pass false in the fifth argument. Timestamp follows them at ordinal
            // 8.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the eleven-column description of ELBELORPpsBdeKommtGeht, led by the flagged pair
        /// BuchungsId and Mandant, with the same Mitarbeiternummer length of 20 used in the
        /// PpsBdeAp and PpsBdeMaFm builders.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeKommtGeht()
        {
            // All four DateTime columns, the two plain ones and the two ending in Tats, pass true
            // in the fifth argument. IstGebucht is the one column outside the leading pair and
            // Timestamp that passes false there.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeKommtGeht", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Mitarbeiternummer", 2, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitKommt", 4, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitGeht", 5, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("Pause", 6, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitKommtTats", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("DatumZeitGehtTats", 8, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("IstGebucht", 9, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Periode is an int here, as in PpsBdeAp and PpsBdeMaFm, and Pause is a Decimal, as in
            // PpsBdeAp.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the 16-column description of ELBELORPpsBdeMaFm, the first of four builders whose
        /// leading flagged columns start with BuchungsId. That prefix grows step by step in the
        /// three builders that follow.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFm()
        {
            // Typ is a string of length 2, the shortest length above 1 in this part. BelID,
            // BelPosID and BelAgPosId use the same int type and fifth-argument value as in
            // PpsBdeAp.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeMaFm", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Typ", 2, false, 2, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("Mitarbeiternummer", 3, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("BelPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("BelAgPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("DatumZeit", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo).AddColumn("Periode", 8, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Menge", 9, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Dimensionstext", 10, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("IstGebucht", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Fehler", 12, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Fehlertext", 13, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("IstEnde", 14, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // IstGebucht, Fehler and IstEnde are the short columns that pass false in the fifth
            // argument, and Fehlertext again has length 255.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the eight-column description of ELBELORPpsBdeMaFmArt, whose leading flagged
        /// columns are BuchungsId, ArtIndex and Mandant in that order. ArtIndex therefore sits
        /// between the identifier and Mandant, pushing Mandant to ordinal 2.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArt()
        {
            // Artikelnummer (length 31) and AuspraegungId appear as a pair, as in
            // PpsArbeitsgaenge. Here, though, AuspraegungId passes true in the fifth argument
            // where the PpsArbeitsgaenge builder passes false. IstZugang is the only short column
            // besides ArtIndex and Mandant.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeMaFmArt", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("AuspraegungId", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("IstZugang", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Timestamp closes the list at ordinal 7 with the same pattern it has in every builder
            // in this part: length 0, third and eighth arguments true, all other flags false.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the six-column description of ELBELORPpsBdeMaFmArtLp. It extends the flagged
        /// prefix of PpsBdeMaFmArt with the int PlatzId, placed before Mandant, which moves Mandant
        /// to ordinal 3.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArtLp()
        {
            // Besides the four flagged columns and Timestamp, this table holds only Menge, a
            // Decimal that passes true in the fifth argument.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeMaFmArtLp", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Ordinals here again run 0 to 5 in call order with no gap. A column added between
            // Menge and Timestamp would need Timestamp renumbered to keep the contiguous numbering
            // every builder in this part follows.
            return (ITableInfo) tableInfo;
        }

        /// <summary>
        /// Builds the eight-column description of ELBELORPpsBdeMaFmArtLpChargen. Its flagged prefix
        /// extends that of PpsBdeMaFmArtLp with Charge and ChargeIndex, both placed before Mandant,
        /// giving six flagged columns, the most in this part.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArtLpChargen()
        {
            // Charge, with length 50, is the only string among the flagged columns of the four
            // chained builders, while ChargeIndex is a short like ArtIndex. Mandant lands at
            // ordinal 5 and Menge at 6.
            TableInfo tableInfo = new TableInfo("ELBELORPpsBdeMaFmArtLpChargen", true, true);
            ((ITableInfo) tableInfo).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo).AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo).AddColumn("ChargeIndex", 4, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo).AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // As in the other nine builders, the TableInfo is returned typed as ITableInfo and
            // nothing is cached. Each call yields a separate instance with all eight columns
            // already added.
            return (ITableInfo) tableInfo;
        }
    }
}
