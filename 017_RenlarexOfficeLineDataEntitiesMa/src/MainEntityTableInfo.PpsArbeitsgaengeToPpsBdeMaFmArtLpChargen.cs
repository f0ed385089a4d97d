using System;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Builds a new column description on every call; nothing is cached, so callers that need
        /// it often should keep the result. The key is Arbeitsgangnummer plus Mandant, the two
        /// columns whose sixth argument is true.
        /// </summary>
        public static ITableInfo GetInfoPpsArbeitsgaenge()
        {
            // The table name passed here must match the database table exactly. Every table in
            // this file uses the same two true flags in the constructor, so keep them uniform when
            // adding tables.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsArbeitsgaenge", true, true);
            ((ITableInfo) tableInfo1).AddColumn("Arbeitsgangnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Dimensionstext", 6, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Ruestzeittext", 7, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Ruestzeit", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Stueckzeittext", 9, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Stueckzeit", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Umrechnungsfaktor", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("TransportzeitFremdText", 12, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("TransportzeitFremd", 13, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("StueckzeitFremdText", 14, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("StueckzeitFremd", 15, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Lieferant", 16, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Artikelnummer", 17, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("AuspraegungId", 18, false, 0, false, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Planzeit", 19, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Planzeittext", 20, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Arbeitsplatznummer", 21, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Pufferzeit", 22, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Pufferzeittext", 23, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Ueberlappungzeittext", 24, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Ueberlappungzeit", 25, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Ueberlappungmenge", 26, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Ueberlappungtyp", 27, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Ueberlappungprozent", 28, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("AusfuehrungsArt", 29, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("DefaultRessourceTyp", 30, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("DefaultRessourceNummer", 31, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Aktiv", 32, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 33, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Text columns of length 13 come in pairs with a Decimal of the same base name, such
            // as Ruestzeittext and Ruestzeit, or Planzeittext and Planzeit. Changing one side of a
            // pair without the other leaves them out of step.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// The key is Arbeitsplatznummer plus Mandant. Arbeitsplatznummer has length 31 here and in
        /// the routing, capture and other tables, so a change to its width must be made everywhere
        /// at once.
        /// </summary>
        public static ITableInfo GetInfoPpsArbeitsplaetze()
        {
            // Mandant is declared the same way in every table: key, not nullable, short, with the
            // tenth flag true. Keep that shape for new tables so tenant handling stays consistent.
            TableInfo tableInfo1 = new TableInfo("KHKPpsArbeitsplaetze", true, true);
            ((ITableInfo) tableInfo1).AddColumn("Arbeitsplatznummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Schichtplannummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Wartezeittext", 7, false, 13, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Wartezeit", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Leistungsgrad", 9, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("LohnkostenBetrieb", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("ArbeitsplatzkostenBetrieb", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("LohnkostenRuesten", 12, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("ArbeitsplatzkostenRuesten", 13, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Zusatzkosten", 14, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Kostenstelle", 15, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Kostentraeger", 16, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Pausenabzug", 17, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Fertigungsgemeinkostenzuschlag", 18, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("NurBarcode", 19, false, 1, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Aktiv", 20, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("BdeTerminalId", 21, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Pausenabzug and Aktiv are non-nullable shorts, so inserts must supply a value for
            // them. NurBarcode is a one-character string and is nullable.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// The key has four parts: Mandant, ArtikelnummerQuelle, AuspraegungIDQuelle and
        /// SplitIndex. One source item can therefore have many split rows, each told apart by
        /// SplitIndex. The split target columns are nullable and are not part of the key.
        /// </summary>
        public static ITableInfo GetInfoPpsArtikelSplit()
        {
            // ArtikelnummerQuelle and ArtikelnummerSplit both use length 31, the same as
            // Artikelnummer in the other tables.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsArtikelSplit", true, true);
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("ArtikelnummerQuelle", 1, false, 31, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("AuspraegungIDQuelle", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("SplitIndex", 3, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("ArtikelnummerSplit", 4, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("AuspraegungIDSplit", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // The Timestamp column here is marked like every other Timestamp in this file, with
            // the third and eighth flags true and typed byte[]. Give any new table a Timestamp
            // with the same shape.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// This is the work-step booking table. Its key is BuchungsId plus Mandant. BelID, BelPosID
        /// and BelAgPosId are nullable ints, so a booking can exist without a document reference.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeAp()
        {
            // IstEnde, IstRuesten, MitAP, IstGebucht, Fehler and IstAnteiligeKosten are
            // non-nullable shorts used as flags, so every insert must set them. Fehlertext is
            // capped at 255 characters, so longer messages must be cut before they are saved.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeAp", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Mitarbeiternummer", 2, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("BelAgPosId", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Arbeitsplatznummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Periode", 7, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitStart", 8, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitEnde", 9, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("GutMenge", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Dimensionstext", 12, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("IstEnde", 13, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("IstRuesten", 14, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Stillstandnummer", 15, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Pause", 16, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("MitAP", 17, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("IstGebucht", 18, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Fehler", 19, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Fehlertext", 20, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("RueckmeldungId", 21, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("IstAnteiligeKosten", 22, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Lieferant", 23, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("FfArtikel", 24, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("FfAuspraegungId", 25, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Dimensionstext here has length 0 and the last flag true, the same as Memo and
            // Dimensionstext elsewhere. Keep that combination for any long-text column.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// Bezeichnung is the only non-nullable text column outside the keys in this file, and it
        /// holds up to 100 characters. Both interval columns are nullable ints.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeImportServer()
        {
            // The three Abgleich columns are non-nullable shorts, so they need an explicit value
            // when a row is created.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeImportServer", true, true);
            ((ITableInfo) tableInfo1).AddColumn("ImportserverId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Bezeichnung", 2, false, 100, false, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Datenintervall", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Importintervall", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("FaAbgleich", 5, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("MitarbeiterAbgleich", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("StillstandAbgleich", 7, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // The key is ImportserverId plus Mandant. Because the id is an int key column, the
            // caller has to supply a value that is unique within the tenant.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// This is the attendance booking table, keyed by BuchungsId plus Mandant. It holds two
        /// pairs of times, DatumZeitKommt/Geht and DatumZeitKommtTats/GehtTats, all nullable.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeKommtGeht()
        {
            // Mitarbeiternummer has length 20 here and in the other capture tables. Keep these
            // widths the same so values can be copied between tables without being cut off.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeKommtGeht", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Mitarbeiternummer", 2, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitKommt", 4, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitGeht", 5, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("Pause", 6, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitKommtTats", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeitGehtTats", 8, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("IstGebucht", 9, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // IstGebucht is the only non-nullable column besides the key and the Timestamp.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// This is the parent table for material movement bookings, keyed by BuchungsId plus
        /// Mandant. The Art, Lp and Chargen tables below repeat BuchungsId and Mandant in their
        /// keys, so their rows belong to one row here.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFm()
        {
            // Typ is a nullable string of at most 2 characters.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeMaFm", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Typ", 2, false, 2, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("Mitarbeiternummer", 3, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("BelPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("BelAgPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("DatumZeit", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            ((ITableInfo) tableInfo1).AddColumn("Periode", 8, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Menge", 9, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Dimensionstext", 10, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("IstGebucht", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Fehler", 12, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Fehlertext", 13, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("IstEnde", 14, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // IstGebucht, Fehler and IstEnde are non-nullable shorts. Fehlertext follows the same
            // 255-character limit as in the work-step table.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// The key is BuchungsId, ArtIndex and Mandant. ArtIndex lets one booking carry several
        /// item lines, for example ArtIndex 1 and 2 under the same BuchungsId.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArt()
        {
            // IstZugang is a non-nullable short, so every item line must state its value. Menge is
            // nullable.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeMaFmArt", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("AuspraegungId", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("IstZugang", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // The Lp table extends this key with PlatzId, so an item line identified by BuchungsId
            // and ArtIndex can be spread over several storage places.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// The key is BuchungsId, ArtIndex, PlatzId and Mandant. The first two must match an item
        /// line in the Art table above.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArtLp()
        {
            // Menge is the only column outside the key besides the Timestamp.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeMaFmArtLp", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // The Chargen table repeats this whole key and adds Charge and ChargeIndex, so batch
            // rows sit under one storage-place row.
            return (ITableInfo) tableInfo1;
        }

        /// <summary>
        /// This table has a six-part key: BuchungsId, ArtIndex, PlatzId, Charge, ChargeIndex and
        /// Mandant. The same batch can appear more than once under one place, told apart by
        /// ChargeIndex.
        /// </summary>
        public static ITableInfo GetInfoPpsBdeMaFmArtLpChargen()
        {
            // Charge is a non-nullable key string of up to 50 characters, so an empty batch still
            // needs a stored value.
            TableInfo tableInfo1 = new TableInfo("ELBELORPpsBdeMaFmArtLpChargen", true, true);
            ((ITableInfo) tableInfo1).AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            ((ITableInfo) tableInfo1).AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof (string));
            ((ITableInfo) tableInfo1).AddColumn("ChargeIndex", 4, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            ((ITableInfo) tableInfo1).AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
            ((ITableInfo) tableInfo1).AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
            // Mandant is the last key column here, after the batch columns. That position differs
            // from the parent tables, so do not assume the key columns always appear in the same
            // order.
            return (ITableInfo) tableInfo1;
        }
    }
}
