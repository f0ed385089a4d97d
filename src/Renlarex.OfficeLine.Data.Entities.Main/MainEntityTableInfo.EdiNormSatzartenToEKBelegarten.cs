/*
 * Builds static table descriptions for a group of tables, one public static method per table, each
 * returning an ITableInfo as part of the partial MainEntityTableInfo class. Every method creates a
 * fresh TableInfo from a table name and two flags, adds the columns in ascending ordinal order
 * with a CLR type and a fixed run of positional arguments, and returns it. The methods share no
 * state and may be called in any order. Several tables repeat the same column group, such as
 * Satzart, Norm, Adressat and Mandant, or RavId and Mandant, with matching types and widths, and
 * every table ends with a Timestamp byte array.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes ELBELOREdiNormSatzarten with ten columns at ordinals 0 to 9; the sixth
        /// AddColumn argument is true only for the first four, Satzart, Norm, Adressat and Mandant.
        /// </summary>
        public static ITableInfo GetInfoEdiNormSatzarten()
        {
            // Every method in this class passes true for both constructor flags; only the table
            // name changes from one method to the next.
            ITableInfo tableInfo = new TableInfo("ELBELOREdiNormSatzarten", true, true);

            // The fourth argument is nonzero only for string columns, 20 here; int, short,
            // DateTime, decimal and byte array columns all pass 0.
            tableInfo.AddColumn("Satzart", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Norm", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Adressat", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Every Mandant column in this class passes true as its tenth argument, and no other
            // column does.
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Typ is not part of the group flagged by the sixth argument, yet its fifth argument
            // is false like the flagged columns, so the two flags are set independently.
            tableInfo.AddColumn("Typ", 4, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Anzahl", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Position", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Beschreibung passes true as its fifth argument, which no column carrying the sixth
            // flag does anywhere in this class.
            tableInfo.AddColumn("Beschreibung", 7, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Tabelle", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is the only column type whose eighth argument is true, and it always sits
            // at the highest ordinal of its table.
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            // The TableInfo is created with new on each call, so two calls never hand back the
            // same instance.
            return tableInfo;
        }

        /// <summary>
        /// Because Feld takes ordinal 0, the shared Satzart, Norm, Adressat and Mandant columns sit
        /// one ordinal higher than in ELBELOREdiNormSatzarten, for example Mandant is 4 here and 3
        /// there, so ordinals cannot be reused across these tables.
        /// </summary>
        public static ITableInfo GetInfoEdiNormSatzaufbau()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiNormSatzaufbau", true, true);

            // Feld comes first here but belongs to the composite key together with the columns
            // that key ELBELOREdiNormSatzarten. Each field row can thus be matched to its record
            // type by Satzart, Norm, Adressat and Mandant.
            tableInfo.AddColumn("Feld", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Satzart", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Norm", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Adressat", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Typ", 5, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Art", 6, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Start", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Laenge", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Dezimal", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Beschreibung", 10, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // Vorgabe is the only string column in this class whose fourth argument is 0, and the
            // only column whose last boolean argument is true.
            tableInfo.AddColumn("Vorgabe", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Speichern", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Feldname has a width of 64, while the Beschreibung columns in these Norm tables use
            // 128.
            tableInfo.AddColumn("Feldname", 13, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiNormSatzauswahl, where six columns carry the sixth flag: Feld, the
        /// shared Satzart, Norm and Adressat, then Gruppe and Mandant.
        /// </summary>
        public static ITableInfo GetInfoEdiNormSatzauswahl()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiNormSatzauswahl", true, true);

            tableInfo.AddColumn("Feld", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Satzart", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Norm", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Adressat", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Gruppe is placed between Adressat and Mandant, which moves Mandant to ordinal 5 here
            // instead of 4 as in ELBELOREdiNormSatzaufbau.
            tableInfo.AddColumn("Gruppe", 4, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("Bezeichnung", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiNormTans, which carries Norm, Adressat and Mandant but has Tan in
        /// the first position instead of Satzart.
        /// </summary>
        public static ITableInfo GetInfoEdiNormTans()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiNormTans", true, true);

            // Tan is a flagged string like Satzart, but with a width of 50 rather than 20.
            tableInfo.AddColumn("Tan", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Norm", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Adressat", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Wert is the only nonflagged column here besides Timestamp, and it passes true as its
            // fifth argument.
            tableInfo.AddColumn("Wert", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiRahmenvertragVDASatz515; like the 517 and 518 methods it starts with
        /// RavId and Mandant as the flagged columns at ordinals 0 and 1.
        /// </summary>
        public static ITableInfo GetInfoEdiRahmenvertragVDASatz515()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiRahmenvertragVDASatz515", true, true);

            tableInfo.AddColumn("RavId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // The columns from ordinal 2 to 7 form two groups of three: two DateTime columns
            // ending in A and E, then a decimal ending in K, once for the Fertigungsfreigabe names
            // and once for the Materialfreigabe names.
            tableInfo.AddColumn("FertigungsfreigabeA", 2, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("FertigungsfreigabeE", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("FertigungsfreigabeK", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MaterialfreigabeA", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("MaterialfreigabeE", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("MaterialfreigabeK", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // The string columns of this table use three different widths, 22, 9 and 14, and all
            // pass true as their fifth argument.
            tableInfo.AddColumn("SachnummerErg", 8, false, 22, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Zwischenlieferant", 9, false, 9, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Planungshorizont", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Verbrauchsstelle and NullstellungsFZ appear again in
            // ELBELOREdiRahmenvertragVDASatz517 with the same types and the same width of 14, so
            // changing one should be matched in the other.
            tableInfo.AddColumn("Verbrauchsstelle", 11, false, 14, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("NullstellungsFZ", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiRahmenvertragVDASatz517 with three flagged columns, RavId, Mandant
        /// and PamNummerKunde.
        /// </summary>
        public static ITableInfo GetInfoEdiRahmenvertragVDASatz517()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiRahmenvertragVDASatz517", true, true);

            tableInfo.AddColumn("RavId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // PamNummerKunde carries the sixth flag while PamNummerLieferant at ordinal 3 does
            // not, although both are strings of width 22.
            tableInfo.AddColumn("PamNummerKunde", 2, false, 22, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PamNummerLieferant", 3, false, 22, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Fuellmenge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Verbrauchsstelle", 5, false, 14, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("NullstellungsFZ", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiRahmenvertragVDASatz518, which adds the int SatzID as a third
        /// flagged column after RavId and Mandant.
        /// </summary>
        public static ITableInfo GetInfoEdiRahmenvertragVDASatz518()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiRahmenvertragVDASatz518", true, true);

            tableInfo.AddColumn("RavId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn("SatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Text1, Text2 and Text3 share a width of 40 and all pass true as their fifth
            // argument.
            tableInfo.AddColumn("Text1", 3, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Text2", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Text3", 5, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiVDAOLConvert, where Id is the only column with the sixth flag.
        /// </summary>
        public static ITableInfo GetInfoEdiVDAOLConvert()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiVDAOLConvert", true, true);

            // Id passes true as both its third and eleventh arguments; only this Id and the Id of
            // ELBELOREdiVDASchluesselGueltigkeit combine the two, and no other column sets the
            // eleventh.
            tableInfo.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // Unlike the other Mandant columns in this class, this one does not carry the sixth
            // flag and passes true as its fifth argument, while still setting the tenth.
            tableInfo.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(short));
            // VDASchluesselId holds an int that corresponds to the Id column of
            // ELBELOREdiVDASchluessel. Nothing in this layout enforces that link.
            tableInfo.AddColumn("VDASchluesselId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("OLValue", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // OLType is a one character string, matching the width of the Typ columns in the Norm
            // tables.
            tableInfo.AddColumn("OLType", 4, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("OLDezimal", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiVDASchluessel with thirteen columns at ordinals 0 to 12.
        /// </summary>
        public static ITableInfo GetInfoEdiVDASchluessel()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiVDASchluessel", true, true);

            // Id is the key but does not set the flags that the Id in ELBELOREdiVDAOLConvert sets,
            // so its values are not generated the same way. This table has no Mandant column at
            // all.
            tableInfo.AddColumn("Id", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // ParentId has the same int type as Id, but this layout declares nothing that ties the
            // two together.
            tableInfo.AddColumn("ParentId", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Schluessel", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("SchluesselNr", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Name", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Beschreibung", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("EnumValue", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Type", 7, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Ressource", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("StringId", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("OLGruppe", 10, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // IstSystem passes false as its fifth argument, as it does in
            // ELBELOREdiVDASchluesselGueltigkeit, while every other nonflagged column of this
            // table passes true.
            tableInfo.AddColumn("IstSystem", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes ELBELOREdiVDASchluesselGueltigkeit, whose Id uses the same third and eleventh
        /// argument pattern as the Id of ELBELOREdiVDAOLConvert.
        /// </summary>
        public static ITableInfo GetInfoEdiVDASchluesselGueltigkeit()
        {
            ITableInfo tableInfo = new TableInfo("ELBELOREdiVDASchluesselGueltigkeit", true, true);

            tableInfo.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // KonstantenId is a plain int column; nothing in this layout links it to another
            // table.
            tableInfo.AddColumn("KonstantenId", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Norm and Satzart have a width of 10 here, half of the 20 used in the Norm tables, so
            // a value that fits there can be too long here.
            tableInfo.AddColumn("Norm", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Satzart", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("FeldNr", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstSystem", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes a table with 36 columns at ordinals 0 to 35, which makes it the widest layout
        /// in this class.
        /// </summary>
        public static ITableInfo GetInfoEKBelegarten()
        {
            // This table name starts with ELBELOR rather than ELBELOR, and the table has no
            // Mandant column. It is keyed only by a Kennzeichen of up to three characters.
            ITableInfo tableInfo = new TableInfo("KHKEKBelegarten", true, true);

            // Kennzeichen is the only column in this table with the sixth flag.
            tableInfo.AddColumn("Kennzeichen", 0, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            // Erfassungsart is a short column that passes false as its fifth argument, unlike the
            // neighbouring Bezeichnung columns.
            tableInfo.AddColumn("Erfassungsart", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("BezeichnungReport", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nummernkreis", 4, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("NummernkreisArt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Gleichgewichtsstatistik", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstInitialbeleg", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstDialoganlage", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("IstSammelbeleg", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("StatistikWirkungUmsatz", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("StatistikWirkungMenge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MitFibuUebergabe", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("FibuUebergabeMode", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // From here to GGBerechnetWirkung the columns come in pairs, a short flag column
            // followed by a short Wirkung column, and all of them pass false as their fifth
            // argument.
            tableInfo.AddColumn("Disposition", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("DispositionWirkung", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Lagerbuchung", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("LagerbuchungWirkung", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGBestellt", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGBestelltWirkung", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGGeliefert", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGGeliefertWirkung", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGRetour", 22, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGRetourWirkung", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGBerechnet", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("GGBerechnetWirkung", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // LBWPositiv and LBWNegativ are the narrowest string columns in this table, with a
            // width of 2.
            tableInfo.AddColumn("LBWPositiv", 26, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("LBWNegativ", 27, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("MEKBerechnung", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("MitNachweisPflicht", 29, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Archiv", 30, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("HatPreis", 31, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Editierbar", 32, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Option is the only int column in this table; the other numeric columns are all
            // short.
            tableInfo.AddColumn("Option", 33, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("AnzeigeIndex", 34, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp follows the same pattern as in every other table here, with the third and
            // eighth arguments true and the highest ordinal, 35.
            tableInfo.AddColumn("Timestamp", 35, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }
    }
}
