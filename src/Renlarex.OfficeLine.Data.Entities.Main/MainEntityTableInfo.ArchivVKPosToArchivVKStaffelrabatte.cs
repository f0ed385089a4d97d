/*
 * Describes the columns of six archive tables from the sales document area: one for positions,
 * four that hang on a position (charges, storage places, delivery info, serial numbers) and one
 * for discount tiers on a document. Each static method builds a new TableInfo from the table name
 * and two true arguments, adds every column through AddColumn, and returns it as ITableInfo. The
 * methods share no state, and none depends on another having run. In every method the AddColumn
 * calls run in ordinal order, and the key columns take the lowest ordinals. A reader can therefore
 * find all key columns in a table before its first non-key column.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider {

        /// <summary>
        /// ELBELORArchivVKPos
        /// </summary>
        public static ITableInfo GetInfoArchivVKPos() {
            // Every table in this class starts its key with AenderungsNr, so one archived position
            // can be stored once per change number. Here the key columns are AenderungsNr,
            // BelPosID and Mandant, the three with the sixth argument true. Ordinals run from 0 to
            // 106 with no gaps, 107 columns in all. A column added later should take the next
            // ordinal, 107, so the existing order is kept.
            TableInfo info = new TableInfo("ELBELORArchivVKPos", true, true);
            // AenderungsNr has the fifth argument false, as every key column in this class does,
            // so a row can never leave a key part empty. For example, position 500 archived under
            // change numbers 1 and 2 gives two rows, (1, 500, Mandant) and (2, 500, Mandant).
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant is the third key part here, at ordinal 2. It sits at ordinal 5 in the charge
            // and serial-number tables, 4 in the storage table, 2 in the delivery table and 3 in
            // the discount table. Code that reads Mandant by ordinal must look up the value for
            // each table and not reuse one number.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // BelID is outside the key and nullable, so a position row is identified by change
            // number, BelPosID and Mandant alone. Finding every position of one document means
            // filtering on this non-key column.
            info.AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Index", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The fourth argument is nonzero only on string columns, and there it is the length.
            // Position and the two Bezeichnung columns take 50.
            info.AddColumn("Position", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PosType", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Status", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Artikelnummer is limited to 31, shorter than the 50 used for Position. A value
            // written here must fit in 31 characters even where other text columns accept more.
            info.AddColumn("Artikelnummer", 9, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe all share the length 15, so
            // a group value copied between any two of them keeps the same limit.
            info.AddColumn("Artikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Hauptartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Vaterartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("StuecklistenTyp", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // StuecklistenAndruck is the first non-key column with the fifth argument false. In
            // this table the same form is used by twelve short columns, up to IstSkontierfaehig,
            // and by the int BezugPosition. A row written without a value for any of them does not
            // match this description.
            info.AddColumn("StuecklistenAndruck", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Nachweispflicht", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Bezeichnung1", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferwoche", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Liefertermin", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Steuercode", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuerperiode", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Steuerklasse", 23, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Erloescode", 24, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Wareneinsatzcode", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Warenbestandcode", 26, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // The five account and cost columns, Sachkonto, SachkontoWZ, SachkontoWB, Kostenstelle
            // and Kostentraeger, are strings of length 20, the same length used by RessourcenRef,
            // Kalkulation and PKonfigID further down.
            info.AddColumn("Sachkonto", 27, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SachkontoWZ", 28, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SachkontoWB", 29, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostenstelle", 30, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostentraeger", 31, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Einzelpreis and the short EinzelpreisNks that follows are stored side by side and
            // are both nullable. Like every decimal in this class, Einzelpreis has 0 as its fourth
            // argument.
            info.AddColumn("Einzelpreis", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("EinzelpreisNks", 33, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("EinzelpreisManuell", 34, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RabattfaehigPos", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RabattfaehigArtikel", 36, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Rabatt, Rabattbetrag and Gesamtpreis are separate nullable decimals. The description
            // stores each value as given and derives none of them from another, so any link
            // between them has to be kept by the code that writes the row.
            info.AddColumn("Rabatt", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gesamtpreis", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // The three GesamtpreisIntern columns sit next to Gesamtpreis as their own nullable
            // decimals. Each one can be set or left empty on its own.
            info.AddColumn("GesamtpreisIntern", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GesamtpreisInternBrutto", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GesamtpreisInternEW", 42, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("IstGewaehrleistung", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MittlererEK", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Roherloesberechnung", 45, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Festpreis", 46, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Roherloes", 47, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Menge", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Mengeneinheit has length 5, as do MengeBasiseinheit, MengeVKEinheit, MengeVPEinheit
            // and MengeGPEinheit, five unit columns in this table. The Mengeneinheit column of the
            // delivery table uses the same length.
            info.AddColumn("Mengeneinheit", 49, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeArt", 50, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // MengeBasis here follows Menge, at ordinals 51 and 48. In the storage table the order
            // is reversed, MengeBasis 6 before Menge 7, so the two tables cannot share ordinals
            // for these columns.
            info.AddColumn("MengeBasis", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeBasiseinheit", 52, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeBasisNKS", 53, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MengeVKEinheit", 54, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeVKUmrechnung", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeVKBerechnung", 56, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeVKDimensionen", 57, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeVKNKS", 58, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MengeVPEinheit", 59, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeVPUmrechnung", 60, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeVPNKS", 61, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // The twelfth argument is true on ten columns in this table, all strings with length
            // 0. They form three groups of plain, HTML and RTF columns (Dimensionstext, Langtext,
            // ZubehoerText) plus Artikelmemo on its own. In this table no string with length 0 has
            // the twelfth argument false.
            info.AddColumn("Dimensionstext", 62, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextHTML", 63, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DimensionstextRTF", 64, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Langtext", 65, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("LangtextHTML", 66, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("LangtextRTF", 67, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Preiseinheit is a nullable int placed between the Langtext group and IstErledigt.
            // The columns are not grouped by type, so the ordinal of a column cannot be guessed
            // from its type.
            info.AddColumn("Preiseinheit", 68, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("IstErledigt", 69, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Seitenumbruch", 70, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Provisionsfaehig", 71, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Provisionssatz", 72, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Provision", 73, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Chargenpflicht", 74, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Einzelgewicht", 75, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gesamtgewicht", 76, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MengeGPEinheit", 77, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeGPUmrechnung", 78, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GrundpreisBasis", 79, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Artikelmemo is the last column here with the twelfth argument true. Unlike the three
            // groups before it, it has no HTML or RTF sibling.
            info.AddColumn("IstReserviert", 80, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Variantendruck", 81, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Artikelart", 82, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RessourcenRef", 83, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BildTan", 84, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("FibuTanAZ", 85, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Lagerplatzzuordnung", 86, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // SaveStatus is a nullable int, so an archived row may hold no value for it at all.
            info.AddColumn("SaveStatus", 87, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ProjektEKBelPosID", 88, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("AngKalkPosId", 89, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Kalkulation", 90, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PKonfigID", 91, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PKonfigPosID", 92, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("UrsprungsID", 93, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ZubehoerKennung", 94, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZubehoerText", 95, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ZubehoerTextHTML", 96, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ZubehoerTextRTF", 97, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ZubehoerID", 98, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Artikelmemo", 99, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("MittlererEKManuell", 100, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Einzeleigenmasse", 101, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gesamteigenmasse", 102, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SCKennzeichen", 103, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstSkontierfaehig", 104, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // BezugPosition is the only int outside the key with the fifth argument false. It is
            // the last column before Timestamp, so a new column at ordinal 107 would follow
            // Timestamp.
            info.AddColumn("BezugPosition", 105, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Timestamp", 106, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Timestamp is the last column and the only one here with the third argument true and
            // the eighth argument true. It is a non-nullable byte array with length 0. Every table
            // below ends with a column in the same form.
            return info;
        }
        
        /// <summary>
        /// ELBELORArchivVKPosChargen
        /// </summary>
        public static ITableInfo GetInfoArchivVKPosChargen() {
            // The key takes seven of the eleven columns: AenderungsNr, BelPosID, BelPosStID,
            // PlatzID, Charge, Mandant and BestandsID. The same charge can therefore appear more
            // than once for a position if the storage place or stock entry differs. Charge is a
            // key part with a length of 50, so a value longer than that cannot be held in the key.
            TableInfo info = new TableInfo("ELBELORArchivVKPosChargen", true, true);
            // The charge table's key fills ordinals 0 to 6 and the non-key columns fill 7 to 10. A
            // charge row for change 1 and position 500 takes the key (1, 500, BelPosStID, PlatzID,
            // Charge, Mandant, BestandsID).
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Charge, as a key part, has the fifth argument false next to its length of 50. An
            // empty charge has to be stored as a value, not left out.
            info.AddColumn("Charge", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("BestandsID", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Menge and MengeLPGebucht are nullable, while KZBestandBuchen between them is not. A
            // charge row can therefore exist with no quantity but must carry KZBestandBuchen.
            info.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MengeLPGebucht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The ordinals 0 to 10 match the column count of 11. The table is built fresh on each
            // call, so callers do not share one instance.
            return info;
        }
        
        /// <summary>
        /// ELBELORArchivVKPosLager
        /// </summary>
        public static ITableInfo GetInfoArchivVKPosLager() {
            // This table repeats the first four key columns of the charge table, without Charge
            // and BestandsID. That leaves one row per change number, position, BelPosStID, PlatzID
            // and Mandant. Menge and MengeBasis are both kept and both nullable, so neither one
            // can be derived from the other by reading this table alone.
            TableInfo info = new TableInfo("ELBELORArchivVKPosLager", true, true);
            // The storage table's key is five columns at ordinals 0 to 4. The same position,
            // BelPosStID and PlatzID under one change number yields a single row here, while the
            // charge table can hold several for that combination.
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // LagerbuchungID is a nullable int outside the key, so a storage row is not tied to
            // one LagerbuchungID by the key.
            info.AddColumn("LagerbuchungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("MengeBasis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MengeLPGebucht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // KZBestandBuchen is non-nullable here and in the charge and serial-number tables.
            // Only MengeLPGebucht and the quantities may be missing.
            return info;
        }
        
        /// <summary>
        /// ELBELORArchivVKPosLieferinfo
        /// </summary>
        public static ITableInfo GetInfoArchivVKPosLieferinfo() {
            // The key is AenderungsNr, LieferinfoID and Mandant. LieferinfoID is the only column
            // in this class with the ninth argument true. BelPosID is not part of the key and is
            // nullable, so a delivery row is found by its own ID and not through the position.
            TableInfo info = new TableInfo("ELBELORArchivVKPosLieferinfo", true, true);
            // The delivery table's key takes ordinals 0 to 2. Belegjahr, Belegnummer and
            // BelIDLieferbeleg are all nullable, so a row may carry any one, several or none of
            // these references.
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("LieferinfoID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("BelPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelIDLieferbeleg", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegjahr", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegnummer", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegart", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Lieferdatum is a DateTime and Lieferwoche an int, the same pairing of types as
            // Liefertermin and Lieferwoche in the position table.
            info.AddColumn("Lieferdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Lieferwoche", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Mengeneinheit", 11, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // Belegjahr is a short and Belegnummer is an int. A document reference is stored as
            // separate year and number fields next to BelIDLieferbeleg.
            return info;
        }
        
        /// <summary>
        /// ELBELORArchivVKPosSerienNr
        /// </summary>
        public static ITableInfo GetInfoArchivVKPosSerienNr() {
            // Seriennummer is part of the key and limited to 50 characters, like Charge in the
            // charge table. Within one change number, position, BelPosStID, PlatzID and Mandant,
            // each serial number can appear only once.
            TableInfo info = new TableInfo("ELBELORArchivVKPosSerienNr", true, true);
            // The serial-number key spans ordinals 0 to 5 and leaves out BestandsID, which the
            // charge key includes. Because PlatzID is a key part, the key permits one serial
            // number at two storage places for the same position and change number.
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Seriennummer", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // KZBestandBuchen at ordinal 6 is the only non-key column here other than Timestamp.
            info.AddColumn("KZBestandBuchen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // This table has only eight columns. Apart from the key, it holds just the
            // non-nullable KZBestandBuchen and the Timestamp.
            return info;
        }
        
        /// <summary>
        /// ELBELORArchivVKStaffelrabatte
        /// </summary>
        public static ITableInfo GetInfoArchivVKStaffelrabatte() {
            // The discount tiers hang on BelID, the document, not on a position. The key is
            // AenderungsNr, BelID, RabattID and Mandant. Rabattwert, RabattProzent, AbWert,
            // Sortierung and Rabattbasis are all nullable, so a tier row can exist with no
            // threshold or rate set.
            TableInfo info = new TableInfo("ELBELORArchivVKStaffelrabatte", true, true);
            // BelID is a key part in this table, while in the position table it is a nullable
            // non-key column. The same name carries different rules in the two tables.
            info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("RabattID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Rabattwert", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RabattProzent", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AbWert", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Sortierung is a nullable short, so some tier rows may carry no Sortierung value.
            info.AddColumn("Sortierung", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Rabattbasis is a nullable decimal like the other tier values, and it comes last
            // before Timestamp at ordinal 9, giving ten columns in all.
            info.AddColumn("Rabattbasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // In every table in this class, Mandant is a short and a key part, and it is the only
            // column with the tenth argument true.
            return info;
        }
    }
}
