/*
 * Builds schema descriptions for ten tables on request. Each static method creates a new TableInfo
 * from a table name and two true flags, adds its columns with one AddColumn call each, and returns
 * it as ITableInfo. The methods share no state and every call builds a separate object, so they
 * can be called in any order. Each column call passes a name, an ordinal, a flag, a number, eight
 * more flags and a CLR type. In every table the ordinals run from 0 in call order without gaps,
 * and a byte[] Timestamp column comes last. Only the first three tables carry a Mandant column.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes a 26-column table with ordinals 0 to 25. Mandant, ConnID and Position are the
        /// only columns here, apart from Timestamp, whose fifth argument is false and whose sixth
        /// is true. Every other column has the fifth argument true and the sixth false.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFaKopf()
        {
            // All ten constructor calls in the file have this shape and differ only in the name
            // string, so a new table method can start from this line.
            ITableInfo table = new TableInfo("tELBELORPpsPrintFaKopf", true, true);
            // Mandant is the only column in the file whose tenth argument is true, and only the
            // first three tables have it. Its numeric argument is 0, as it is for every non-string
            // column in the file.
            table.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // ConnID has the same fifth and sixth arguments as Mandant, but its tenth argument is
            // false. It is the one column present in all ten tables.
            table.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // BelID takes ordinal 2 here, before Position. In GetInfoTempPpsPrintFaPos the two are
            // swapped, so ordinals of like-named columns cannot be carried from one of these
            // tables to another.
            table.AddColumn("BelID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Position", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // String columns in this table take 255 or 50 as the numeric argument. Verursacher and
            // the other name and text columns use 255, while Fertigungsart, Lagermengeneinheit and
            // Gewichtseinheit use 50.
            table.AddColumn("Verursacher", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Projektnummer", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Artikelnummer", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Matchcode", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Bezeichnung1", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Bezeichnung2", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Memo, Langtext and Zusatztext are the strings here with the last flag true and the
            // numeric argument 0. Every column in the file with that flag set is a string with 0
            // in that slot, while all other strings carry 50 or 255.
            table.AddColumn("Memo", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            table.AddColumn("Zeichnungsnummer", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Sollmenge, Fertigungmenge, Istmenge and Gewicht are decimal, and the two termin
            // columns are DateTime. All of them have 0 as the numeric argument and the fifth
            // argument true.
            table.AddColumn("Sollmenge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Fertigungmenge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Istmenge", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Sollstarttermin", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            table.AddColumn("Sollendtermin", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            table.AddColumn("Fertigungsart", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Lagermengeneinheit", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Gewicht", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Gewichtseinheit", 20, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // AuspraegungID is an int here and in GetInfoTempPpsPrintFaPos, and the Ff tables
            // spell it AuspraegungId. Keep the exact casing of each table when editing.
            table.AddColumn("AuspraegungID", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Langtext", 22, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            table.AddColumn("Zusatztext", 23, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            table.AddColumn("ArtikelVariantenBezeichnungKopf", 24, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp ends every table in the file. It is the only byte[] column, the only
            // column with the third and eighth arguments true, and it always takes the table's
            // highest ordinal. To keep that pattern, insert new columns before it and renumber
            // Timestamp.
            table.AddColumn("Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return table;
        }

        /// <summary>
        /// Describes the widest table in the file, with 40 columns at ordinals 0 to 39. Mandant,
        /// ConnID and BelPosID have the fifth argument false and the sixth true. BelID has both
        /// false, the only column apart from Timestamp with that pair.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFaPos()
        {
            // Only the name string differs from the other constructor calls in the file.
            ITableInfo table = new TableInfo("tELBELORPpsPrintFaPos", true, true);
            table.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            table.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Position comes before BelID here, the reverse of GetInfoTempPpsPrintFaKopf. It is a
            // short as it is there, but here its fifth argument is true and its sixth false.
            table.AddColumn("Position", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            table.AddColumn("BelID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BelPosID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            table.AddColumn("RessourceNummer", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("RessourceTyp", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Matchcode", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Dimensionstext is the only string in this table with the last flag set and the
            // numeric argument 0.
            table.AddColumn("Dimensionstext", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            table.AddColumn("PositionExtern", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // MengeNKS is an int here, whereas the Nks columns of the Ff tables further down are
            // short.
            table.AddColumn("MengeNKS", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("MengeDimensionen", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Umrechnungsfaktor is decimal like the quantity columns. PositionExtern above is an
            // int, while PositionExternAnzeige at ordinal 34 is a string with 255, so the two are
            // distinct columns with different types.
            table.AddColumn("Umrechnungsfaktor", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Transportzeittext", 14, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // SollRuestzeit and SollStueckzeit are decimals, while Ruestzeittext and
            // Stueckzeittext are strings with 50 as the numeric argument. SollStueckzeitSekunden
            // at ordinal 37 adds a further decimal.
            table.AddColumn("SollRuestzeit", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("SollStueckzeit", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Ruestzeittext", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Stueckzeittext", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Sollmenge", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Fertigungmenge", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Istmenge", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Sollstarttermin", 22, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            table.AddColumn("Sollendtermin", 23, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            table.AddColumn("Lagerort", 24, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Hauptlager", 25, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Lagermengeneinheit", 26, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Gewicht", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Gewichtseinheit", 28, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("PositionIntern", 29, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("ArtPlatzID", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("AuspraegungID", 31, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Fremdfertiger", 32, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Materialteileart", 33, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("PositionExternAnzeige", 34, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("StueckzeitGesamtText", 35, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("ArtikelVariantenBezeichnung", 36, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("SollStueckzeitSekunden", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("MaterialteileartBezeichnung", 38, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp stays last at ordinal 39, after MaterialteileartBezeichnung.
            table.AddColumn("Timestamp", 39, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return table;
        }

        /// <summary>
        /// Describes a 14-column table at ordinals 0 to 13. Mandant, ConnID and BelPosId have the
        /// fifth argument false and the sixth true, and BelID and Position follow with the opposite
        /// pair. BelPosId is spelled with a lowercase d here but BelPosID in the previous table.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFaVkVerursacher()
        {
            ITableInfo table = new TableInfo("tELBELORPpsPrintFaVkVerursacher", true, true);
            table.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            table.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BelPosId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Vorgangsnummer is an int, while Auftragsnummer, the Referenz columns and the Kunden
            // columns are strings with 255. Menge is the only decimal in this table.
            table.AddColumn("Vorgangsnummer", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Auftragsnummer", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Referenznummer", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Referenzzeichen", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Kundennummer", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Kundenmatchcode", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Menge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("Lagermengeneinheit", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp closes this table at ordinal 13.
            table.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return table;
        }

        /// <summary>
        /// Describes an 11-column table with no Mandant column. ConnID at ordinal 0 is the only
        /// column with the fifth argument false and the sixth true, and this is the first of seven
        /// tables in a row that open with ConnID.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfBelegKopf()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfBelegKopf", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Lieferant", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // From here on, every table that has this column spells it BelId, not BelID as in the
            // first three tables.
            tableInfo.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Belegnummer", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Belegdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("Adresskopf", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Anschrift, Kopftext and Fusstext have the last flag true and the numeric argument 0.
            // Adresskopf and Bearbeiter, also strings, take 255 and a false last flag.
            tableInfo.AddColumn("Anschrift", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Kopftext", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Bearbeiter", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Fusstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes a 17-column table. Its first two columns, ConnID and Id, both have the fifth
        /// argument false and the sixth true, and the same pair in the same two places opens every
        /// remaining table in the file.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfFaPos()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfFaPos", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("FaText", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Artikelnummer", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Bezeichnung1", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung2", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Projekt", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Menge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // The Menge, SMenge, Mengeneinheit and Nks columns, with these same types (decimal,
            // string with 255, string with 50, short), appear again in the MatChargen, MatLager
            // and MatPos tables. Their ordinals differ from table to table.
            tableInfo.AddColumn("SMenge", 12, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mengeneinheit", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nks", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Sollstarttermin is the only DateTime in this table, at ordinal 15, just before
            // Timestamp.
            tableInfo.AddColumn("Sollstarttermin", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes a six-column table. After ConnID and Id come BelId, BelPosId and a short
        /// PrintPosType, then Timestamp at ordinal 5.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfMain()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfMain", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PrintPosType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes a nine-column table without BelId or BelPosId, led by the ConnID and Id pair.
        /// Charge sits between Mengeneinheit and Nks, so Nks is at ordinal 6 here rather than right
        /// after Mengeneinheit.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfMatChargen()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfMatChargen", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 2, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("SMenge", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mengeneinheit", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Charge and Chargenlabel are both strings with 255 and a false last flag.
            tableInfo.AddColumn("Charge", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nks", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("Chargenlabel", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes a ten-column table. The quantity group fills ordinals 2 to 5, followed by an
        /// int PlatzId and two strings with 255, Lagerkennung and Lagerlabel.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfMatLager()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfMatLager", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 2, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("SMenge", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mengeneinheit", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nks", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn("PlatzId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Lagerkennung", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Lagerlabel", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }

        /// <summary>
        /// Describes a 15-column table. Besides BelId and BelPosId it has a third int column,
        /// BeistellId, at ordinal 4. The quantity group sits at ordinals 9 to 12, and
        /// Dimensionstext, with the last flag set, comes just before Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfMatPos()
        {
            ITableInfo table = new TableInfo("tELBELORPpsPrintFfMatPos", true, true);
            table.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BelPosId", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("BeistellId", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Artikelnummer", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("AuspraegungId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            table.AddColumn("Bezeichnung1", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Bezeichnung2", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Menge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            table.AddColumn("SMenge", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Mengeneinheit", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            table.AddColumn("Nks", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            table.AddColumn("Dimensionstext", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            table.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return table;
        }

        /// <summary>
        /// Describes the smallest table, with five columns: ConnID and Id, then SerienNr and
        /// SerienNrLabel, then Timestamp at ordinal 4.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfMatSerienNr()
        {
            ITableInfo tableInfo = new TableInfo("tELBELORPpsPrintFfMatSerienNr", true, true);
            tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // SerienNr is a string with the last flag true and the numeric argument 0, like Memo
            // and Dimensionstext. SerienNrLabel takes 255, like Chargenlabel and Lagerlabel.
            tableInfo.AddColumn("SerienNr", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("SerienNrLabel", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
    }
}
