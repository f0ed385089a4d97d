/*
 * Builds the schema descriptions for six tables: two Intrastat tables (KHKIntrastatMeldung and
 * KHKIntrastatMeldungPositionen) and four inventory tables (KHKIVBelege, its history table, and
 * two position tables). Each static factory creates a fresh TableInfo with the table name and two
 * true flags, and registers the columns in ordinal order through AddColumn. It then returns the
 * object, so no state is shared or cached between calls. Across the tables, the boolean arguments
 * of AddColumn follow recurring patterns, such as a Timestamp column last and a specially flagged
 * Mandant column. Keep those patterns when adding columns.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {

        /// <summary>
        /// Describes KHKIntrastatMeldung in 26 columns with ordinals 0 through 25. Every call
        /// returns a new instance, so callers may change the result without affecting later calls.
        /// </summary>
        public static ITableInfo GetInfoIntrastatMeldung()
        {
            // The two true arguments are the same in all six factories.
            ITableInfo info = new TableInfo("KHKIntrastatMeldung", true, true);
            // Mandant has the seventh boolean argument set in every table built here. Only the ID
            // and inventory key-like columns share its third-boolean setting, and in this table
            // Mandant does not have it.
            info.AddColumn("Mandant", 0, false, 0, false, false, false, false, false, true, false, false, typeof(Int16));
            // ID is the only column here besides Timestamp with the first boolean set. It also
            // sets the third and eighth booleans. The Positionen table repeats the same
            // combination for its ID.
            info.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof(Int32));
            // Text columns pass a nonzero number after the first boolean, here 50. Non-text
            // columns pass 0. Stapel keeps the second boolean false, while most optional-looking
            // fields set it true.
            info.AddColumn("Stapel", 2, false, 50, false, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Periode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Mode", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // Artikel is the only column in the file with the ninth boolean set. Unlike the other
            // String columns, it passes 0 as its number instead of a length.
            info.AddColumn("Artikel", 6, false, 0, true, false, false, false, false, false, false, true, typeof(String));
            // IstLandAlpha, GG and IstManuell are Int16 columns that keep the second boolean
            // false, in contrast to the surrounding Int16 columns Mode and GrundlageDatum.
            info.AddColumn("IstLandAlpha", 7, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Land", 8, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("UrsprLand", 9, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Region", 10, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Geschaeftsart", 11, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Verkehrszweig", 12, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Warennummer", 13, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("StatVerfahren", 14, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            // The four Decimal quantity and amount columns, Eigenmasse through StatWert, share one
            // flag pattern. They also reappear in the Positionen table two ordinals lower, at 13
            // through 16.
            info.AddColumn("Eigenmasse", 15, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Masseinheit", 16, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Rechnungsbetrag", 17, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("StatWert", 18, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("GG", 19, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("IstManuell", 20, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("GrundlageDatum", 21, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // MinVKBelID and MinEKBelID exist only in this table. In the Positionen table,
            // document references are held per row in BelID and BelPosID instead.
            info.AddColumn("MinVKBelID", 22, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("MinEKBelID", 23, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Korrekturvorschlag", 24, false, 255, true, false, false, false, false, false, false, false, typeof(String));
            // Timestamp is the last column in every table here. It is a Byte[] with the first and
            // fifth booleans set and no length. New columns belong before it, and its ordinal must
            // be raised to stay last.
            info.AddColumn("Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }

        /// <summary>
        /// Describes KHKIntrastatMeldungPositionen in 52 columns (ordinals 0 to 51). It starts with
        /// the shared Intrastat fields and then adds per-document and per-line detail columns from
        /// StapelID onward.
        /// </summary>
        public static ITableInfo GetInfoIntrastatMeldungPositionen()
        {
            // The constructor arguments match the header table. Only the name differs.
            ITableInfo info = new TableInfo("KHKIntrastatMeldungPositionen", true, true);
            info.AddColumn("Mandant", 0, false, 0, false, false, false, false, false, true, false, false, typeof(Int16));
            info.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof(Int32));
            info.AddColumn("Stapel", 2, false, 50, false, false, false, false, false, false, false, false, typeof(String));
            // This table has no Position column, so the shared fields sit one ordinal lower than
            // in KHKIntrastatMeldung. For example, Periode is 3 here and 4 there. After the
            // missing Artikel the offset grows to two, so Land is 6 here and 8 there.
            info.AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Mode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("IstLandAlpha", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Land", 6, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("UrsprLand", 7, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Region", 8, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Geschaeftsart", 9, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Verkehrszweig", 10, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Warennummer", 11, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("StatVerfahren", 12, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Eigenmasse", 13, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Masseinheit", 14, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Rechnungsbetrag", 15, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("StatWert", 16, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            // GG ends the block shared with the header table. From here on, the columns exist only
            // in this table.
            info.AddColumn("GG", 17, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // StapelID is a nullable-flagged Int32 alongside the text Stapel column at ordinal 2.
            // Both are kept, and neither replaces the other.
            info.AddColumn("StapelID", 18, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            // IstUpgedatet follows the Int16 pattern of IstLandAlpha and GG, with the second
            // boolean false.
            info.AddColumn("IstUpgedatet", 19, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // QuelleArt is limited by the number 7, and Belegkennzeichen below by 3. These are
            // some of the smallest text sizes in the file, matched only by WKz.
            info.AddColumn("QuelleArt", 20, false, 7, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("BelID", 21, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("VorID", 22, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Belegkennzeichen", 23, false, 3, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Belegjahr", 24, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Belegnummer", 25, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            // Belegdatum and Liefertermin are the only DateTime columns in the Intrastat tables.
            info.AddColumn("Belegdatum", 26, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("A0Empfaenger", 27, false, 20, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("A0Matchcode", 28, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("WKz", 29, false, 3, true, false, false, false, false, false, false, false, typeof(String));
            // WKzKursFw is the only Double column in the file. All other monetary and quantity
            // values use Decimal.
            info.AddColumn("WKzKursFw", 30, false, 0, true, false, false, false, false, false, false, false, typeof(Double));
            info.AddColumn("Besteuerung", 31, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("NettobetragBeleg", 32, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("FibuTan", 33, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("BelegartBezeichnung", 34, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            // The ID columns BelPosID, VorPosID, BelPosStID and VorPosStID are all Int32 with the
            // second boolean set and no other flags. In this respect they look exactly like the
            // plain data columns.
            info.AddColumn("BelPosID", 35, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("VorPosID", 36, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("BelPosStID", 37, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("VorPosStID", 38, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Belegposition", 39, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Liefertermin", 40, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Artikelnummer uses 31 as its number here. KHKIVBelegePositionen uses the same value
            // for its Artikelnummer.
            info.AddColumn("Artikelnummer", 41, false, 31, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("ArtikelMatchcode", 42, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("MengeBasis", 43, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("MengeBasiseinheit", 44, false, 5, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("MengeBasisNKS", 45, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Einzelgewicht", 46, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Gesamtgewicht", 47, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Einzeleigenmasse", 48, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Gesamteigenmasse", 49, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Ruecklieferungsbeleg", 50, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // Ordinal 51 must remain one higher than the last data column, Ruecklieferungsbeleg at
            // 50.
            info.AddColumn("Timestamp", 51, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }

        
        /// <summary>
        /// Describes the KHKIVBelege count-list header in 19 columns, ordinals 0 to 18. The column
        /// set mostly mirrors KHKIVBelegeHistorie, but the ordinals and some flags differ.
        /// </summary>
        public static ITableInfo GetInfoIVBelege()
        {
            ITableInfo info = new TableInfo("KHKIVBelege", true, true);
            // Zaehlliste comes first with the number 23. The integer ZaehllisteID appears later at
            // ordinal 7.
            info.AddColumn("Zaehlliste", 0, false, 23, true, false, false, false, false, false, false, false, typeof(String));
            // Jahr, Mandant and ZaehllisteID are the three columns in this table with the third
            // boolean set. This is the same flag that the Intrastat tables set only on ID.
            info.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
            // Mandant combines the third-boolean setting of the inventory tables with the
            // seventh-boolean setting it has everywhere.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            info.AddColumn("IstManuell", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Zaehldatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // IstZaehllisteGedruckt and IstVerbucht exist only here. KHKIVBelegeHistorie has no
            // counterparts, so its ordinals after Zaehldatum are two lower.
            info.AddColumn("IstZaehllisteGedruckt", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("IstVerbucht", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // ZaehllisteID is the only column in the file with the sixth boolean set. The history
            // table defines ZaehllisteID without it.
            info.AddColumn("ZaehllisteID", 7, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
            info.AddColumn("Eroeffnungsdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Gruppe", 9, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Kontrolleur", 10, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            // Buchhalter uses 128, the largest number given to any text column except the 255 of
            // SortItem and Korrekturvorschlag.
            info.AddColumn("Buchhalter", 11, false, 128, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Erfassungsdatum", 12, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Buchungsdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("SortItem", 14, false, 255, true, false, false, false, false, false, false, false, typeof(String));
            // Inventurmethode and Erfassungsart set the second boolean here but not in the history
            // table. Changing one table's flag does not carry over to the other.
            info.AddColumn("Inventurmethode", 15, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("PermanenteIVUebernahme", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Erfassungsart", 17, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // As in every table, Timestamp is last with the same flag pattern.
            info.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }

        /// <summary>
        /// Describes KHKIVBelegeHistorie in 20 columns (0 to 19). It repeats the KHKIVBelege fields
        /// and adds descriptive text next to the code columns. Ordinals do not line up with the
        /// live table, so a column must be located by name, not by position.
        /// </summary>
        public static ITableInfo GetInfoIVBelegeHistorie()
        {
            // Builds a separate TableInfo with the same constructor flags as KHKIVBelege.
            ITableInfo info = new TableInfo("KHKIVBelegeHistorie", true, true);
            info.AddColumn("Zaehlliste", 0, false, 23, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            info.AddColumn("IstManuell", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Zaehldatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // ZaehllisteID keeps the third boolean like the other key-like columns. Unlike in
            // KHKIVBelege, the sixth boolean is false here, and the column sits at ordinal 5
            // instead of 7.
            info.AddColumn("ZaehllisteID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Eroeffnungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Gruppe", 7, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            // Gruppenbezeichnung, Kontrolleurbezeichnung and Userdescription exist only in the
            // history table. Each pairs with the preceding code column and uses the number 50.
            info.AddColumn("Gruppenbezeichnung", 8, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Kontrolleur", 9, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Kontrolleurbezeichnung", 10, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Buchhalter", 11, false, 128, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Userdescription", 12, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Erfassungsdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Buchungsdatum", 14, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Erfassungsart is placed at 15, before SortItem, whereas KHKIVBelege puts it at 17
            // after PermanenteIVUebernahme. Its second boolean is false here.
            info.AddColumn("Erfassungsart", 15, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("SortItem", 16, false, 255, true, false, false, false, false, false, false, false, typeof(String));
            // Inventurmethode keeps the second boolean false here, as Erfassungsart does above.
            info.AddColumn("Inventurmethode", 17, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("PermanenteIVUebernahme", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }

        /// <summary>
        /// Describes KHKIVBelegePosChargenHistorie, per-batch count history rows, in nine columns
        /// (0 to 8). Six of them carry the third boolean, more than any other table in the file.
        /// </summary>
        public static ITableInfo GetInfoIVBelegePosChargenHistorie()
        {
            ITableInfo info = new TableInfo("KHKIVBelegePosChargenHistorie", true, true);
            // ZaehllisteID, Position, Mandant, Charge, BestandsID and IVBestandsID all set the
            // third boolean. Any change to that group should keep all six consistent.
            info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // Charge is the only text column in the flagged group, with the number 50. Unlike most
            // text columns, it leaves the second boolean false.
            info.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(String));
            info.AddColumn("BestandsID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("IVBestandsID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            // Gezaehlt and Lagerbestand are the only data columns, both Decimal with the second
            // boolean set.
            info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }

        /// <summary>
        /// Describes KHKIVBelegePositionen, the count-list line items, in 33 columns (0 to 32).
        /// Each row combines article data, stock figures, cost prices, storage location and status
        /// flags.
        /// </summary>
        public static ITableInfo GetInfoIVBelegePositionen()
        {
            ITableInfo info = new TableInfo("KHKIVBelegePositionen", true, true);
            // ZaehllisteID, Position and Mandant are the first three columns and the only ones
            // with the third boolean set. This matches the first three of the batch history table.
            info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            info.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(String));
            // Istbestand, Buchbestand and Differenz are stored as three independent Decimal
            // columns. Nothing here derives one from the others.
            info.AddColumn("Istbestand", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Buchbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Differenz", 8, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("Lagermengeneinheit", 9, false, 5, true, false, false, false, false, false, false, false, typeof(String));
            // LetzterEK, MittlererEK and KalkulatorischerEK share one pattern. Bewertungssatz at
            // 22 uses the same pattern.
            info.AddColumn("LetzterEK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("MittlererEK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            info.AddColumn("KalkulatorischerEK", 12, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            // Artikelgruppe, Hauptartikelgruppe, Vaterartikelgruppe and EANNummer all use 15 as
            // their number.
            info.AddColumn("Artikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Hauptartikelgruppe", 14, false, 15, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Vaterartikelgruppe", 15, false, 15, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("EANNummer", 16, false, 15, true, false, false, false, false, false, false, false, typeof(String));
            // PlatzID is the only Int32 column in this table outside the first three with the
            // second boolean false. The Dimension columns set it.
            info.AddColumn("PlatzID", 17, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Lagerkennung", 18, false, 10, true, false, false, false, false, false, false, false, typeof(String));
            info.AddColumn("Dimension1", 19, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Dimension2", 20, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Dimension3", 21, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            info.AddColumn("Bewertungssatz", 22, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
            // BewertungGeaendert through Seriennrpflichtig are Int16 columns with the second
            // boolean false. Sperrstatus and InventurmethodePos set it, and Nachzaehlung returns
            // to false.
            info.AddColumn("BewertungGeaendert", 23, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("EditFlag", 24, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Ladenhueter", 25, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Chargenpflichtig", 26, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Seriennrpflichtig", 27, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Sperrstatus", 28, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("InventurmethodePos", 29, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            info.AddColumn("Nachzaehlung", 30, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // Entnahmeverfahren uses 6 as its number.
            info.AddColumn("Entnahmeverfahren", 31, false, 6, true, false, false, false, false, false, false, false, typeof(String));
            // Ordinal 32 closes the sequence. A column inserted earlier requires renumbering
            // everything after it, including this Timestamp.
            info.AddColumn("Timestamp", 32, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return info;
        }
    }
}
