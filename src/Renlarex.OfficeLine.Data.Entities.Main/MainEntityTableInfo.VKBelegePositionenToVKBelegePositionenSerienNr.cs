/*
 * Builds descriptions of seven-or-fewer-column to over-a-hundred-column tables: one for
 * VKBelegePositionen and one each for five related tables (Chargen, Lager, Lieferinfo, Referenz,
 * SerienNr) that all carry a BelPosID column. Each method constructs a TableInfo with the table
 * name and two true flags, appends columns with AddColumn, and returns the result as ITableInfo.
 * No fields or shared state exist, so every call creates and hands back a new object that the
 * caller owns. The methods never call one another and can be invoked in any order.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo
    {

        /// <summary>
        /// Returns the widest description here, 106 columns with positions 0 through 105. Column
        /// positions are the second AddColumn argument and rise by exactly one per call in call
        /// order. Inserting a column therefore means renumbering everything after it. For example,
        /// a new column placed after Festpreis (45) takes 46, Roherloes moves from 46 to 47, and
        /// Timestamp ends at 106.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionen()
        {
            // Only the string passed here names the table; the method name differs from it by the
            // KHK prefix, so renaming the method does not rename the table. Both boolean
            // constructor arguments are true in all six methods of this class.
            ITableInfo retval = new TableInfo("KHKVKBelegePositionen", true, true);

            // BelPosID and LieferinfoID are the only two columns in the class with the ninth
            // argument set to true. Both are the first column of their table, with the sixth
            // argument true and the fifth false.
            retval.AddColumn("BelPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            // Mandant appears in all six tables and is the only column name with the tenth
            // argument set to true. In each table it also has the sixth argument true and the
            // fifth false, the same pattern as the other columns with the sixth flag set.
            retval.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // From here on most columns use the fifth argument true with every later flag false.
            // In this table, only BelPosID, Mandant, the Int16 flag-like columns, BezugPosition
            // and Timestamp deviate from that.
            retval.AddColumn("BelID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("VorPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Index", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // The fourth argument is a size that is nonzero only for String columns, here 50. The
            // other fixed sizes in this table are 31, 15, 20 and 5. Non-string columns, including
            // Decimal and DateTime, always pass 0.
            retval.AddColumn("Position", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("PosType", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Status", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("AuspraegungID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Artikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Hauptartikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Vaterartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("StuecklistenTyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // StuecklistenAndruck is the first of the Int16 columns declared with the fifth
            // argument false. The same pattern is used by EinzelpreisManuell, the Rabattfaehig
            // pair, IstGewaehrleistung, IstErledigt, Seitenumbruch, Provisionsfaehig,
            // IstReserviert, Lagerplatzzuordnung, MittlererEKManuell and IstSkontierfaehig. A new
            // column of that kind should copy this argument list rather than the one used for the
            // surrounding Int16 columns.
            retval.AddColumn("StuecklistenAndruck", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Nachweispflicht", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Bezeichnung1", 16, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Bezeichnung2", 17, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Lieferwoche", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Liefertermin", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            retval.AddColumn("Steuercode", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Steuerperiode", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Steuerklasse", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Erloescode", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Wareneinsatzcode", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Warenbestandcode", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Sachkonto", 26, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("SachkontoWZ", 27, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("SachkontoWB", 28, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Kostenstelle", 29, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Kostentraeger", 30, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            // Decimal columns such as Einzelpreis pass 0 as the size, so no precision or scale is
            // recorded through AddColumn. Only the CLR type distinguishes them from Int32 or Int16
            // columns with otherwise identical flags.
            retval.AddColumn("Einzelpreis", 31, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("EinzelpreisNks", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("EinzelpreisManuell", 33, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("RabattfaehigPos", 34, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("RabattfaehigArtikel", 35, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Rabatt", 36, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Rabattbetrag", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Gesamtpreis", 38, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("GesamtpreisIntern", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("GesamtpreisInternBrutto", 40, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("GesamtpreisInternEW", 41, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("IstGewaehrleistung", 42, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MittlererEK", 43, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Roherloesberechnung", 44, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Festpreis is declared as Int32, while the other on/off-looking columns in this table
            // are Int16. A new column should copy the type of a neighbour with the same role, not
            // infer it from the name.
            retval.AddColumn("Festpreis", 45, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Roherloes", 46, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Menge", 47, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Mengeneinheit", 48, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeArt", 49, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MengeBasis", 50, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("MengeBasiseinheit", 51, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeBasisNKS", 52, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MengeVKEinheit", 53, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeVKUmrechnung", 54, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("MengeVKBerechnung", 55, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeVKDimensionen", 56, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeVKNKS", 57, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MengeVPEinheit", 58, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeVPUmrechnung", 59, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("MengeVPNKS", 60, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // This column starts the group that has the twelfth argument true: Dimensionstext,
            // Langtext and ZubehoerText, each in plain, HTML and RTF form, plus Artikelmemo, ten
            // columns in all. These are the only String columns with size 0. Any other String
            // column here must carry a nonzero size, such as the 50 used by Bezeichnung1.
            retval.AddColumn("Dimensionstext", 61, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("DimensionstextHTML", 62, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("DimensionstextRTF", 63, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("Langtext", 64, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("LangtextHTML", 65, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("LangtextRTF", 66, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("Preiseinheit", 67, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("IstErledigt", 68, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Seitenumbruch", 69, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Provisionsfaehig", 70, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Provisionssatz", 71, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Provision", 72, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Chargenpflicht", 73, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Einzelgewicht", 74, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Gesamtgewicht", 75, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("MengeGPEinheit", 76, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("MengeGPUmrechnung", 77, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("GrundpreisBasis", 78, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("IstReserviert", 79, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Variantendruck", 80, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Artikelart", 81, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("RessourcenRef", 82, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("BildTan", 83, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("FibuTanAZ", 84, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Lagerplatzzuordnung", 85, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // SaveStatus is an ordinary Int32 column with the fifth argument true. Like every
            // column between BelID and Timestamp except the flag-like ones and BezugPosition, it
            // differs from its neighbours only in name, position and type.
            retval.AddColumn("SaveStatus", 86, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("ProjektEKBelPosID", 87, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("AngKalkPosId", 88, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Kalkulation", 89, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("PKonfigID", 90, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("UrsprungsID", 91, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("ZubehoerKennung", 92, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("ZubehoerText", 93, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("ZubehoerTextHTML", 94, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("ZubehoerTextRTF", 95, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("ZubehoerID", 96, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Artikelmemo", 97, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            retval.AddColumn("MittlererEKManuell", 98, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Einzeleigenmasse", 99, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Gesamteigenmasse", 100, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("PKonfigPosID", 101, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("SCKennzeichen", 102, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("IstSkontierfaehig", 103, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // BezugPosition is the only Int32 column in this table, apart from BelPosID, that has
            // the fifth argument false. That puts it with the flag-like Int16 columns rather than
            // with the other Int32 references such as VorPosID or UrsprungsID.
            retval.AddColumn("BezugPosition", 104, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            // Timestamp is the last column of every table in this class. It is the only column
            // type Byte[] and the only one with the third and eighth arguments true. It must stay
            // at the highest position, so added columns go before it and its number rises by one
            // per column added.
            retval.AddColumn("Timestamp", 105, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            // The returned object is newly built by this call. Callers that change it do not
            // affect the descriptions returned by later calls.
            return retval;
        }

        /// <summary>
        /// Describes ten columns, positions 0 to 9. The first six columns, BelPosID, BelPosStID,
        /// PlatzID, Charge, Mandant and BestandsID, all have the sixth argument true and the fifth
        /// false. The remaining columns use the usual value pattern.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionenChargen()
        {
            ITableInfo retval = new TableInfo("KHKVKBelegePositionenChargen", true, true);

            // BelPosID, BelPosStID and PlatzID open the Chargen, Lager and SerienNr tables with
            // identical arguments. Changing their declaration in one of these methods leaves the
            // other two differing from it.
            retval.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Charge is the only String column in this table. It has size 50, like Seriennummer in
            // the SerienNr table, and it is the only String column in the class with the sixth
            // argument true.
            retval.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            retval.AddColumn("BestandsID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // KZBestandBuchen is declared the same way in Chargen, Lager and SerienNr: Int16 with
            // every flag false, including the fifth. MengeLPGebucht beside it keeps the fifth
            // argument true.
            retval.AddColumn("KZBestandBuchen", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MengeLPGebucht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return retval;
        }

        /// <summary>
        /// Describes ten columns, positions 0 to 9. It matches Chargen in its first three columns
        /// and its last three, KZBestandBuchen, MengeLPGebucht and Timestamp. It differs in the
        /// middle, with Mandant at position 3 and no Charge or BestandsID column.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionenLager()
        {
            ITableInfo retval = new TableInfo("KHKVKBelegePositionenLager", true, true);

            retval.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // LagerbuchungID, MengeBasis and Menge follow Mandant with the fifth argument true and
            // the sixth false. Only the four columns before them have the sixth flag set in this
            // table.
            retval.AddColumn("LagerbuchungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("MengeBasis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("KZBestandBuchen", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("MengeLPGebucht", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return retval;
        }

        /// <summary>
        /// Describes twelve columns, positions 0 to 11. Unlike the other related tables, it opens
        /// with its own LieferinfoID column rather than BelPosID.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionenLieferinfo()
        {
            ITableInfo retval = new TableInfo("KHKVKBelegePositionenLieferinfo", true, true);

            // LieferinfoID uses the same argument list as BelPosID in the VKBelegePositionen
            // table, with both the sixth and ninth arguments true. These two columns are the only
            // ones in the class with the ninth argument set.
            retval.AddColumn("LieferinfoID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            retval.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // BelPosID here has the fifth argument true and the sixth false, the reverse of its
            // declaration in every other table of this class. Copying a BelPosID line between
            // methods therefore has to keep each table's own flags.
            retval.AddColumn("BelPosID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("BelIDLieferbeleg", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Belegjahr", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Belegnummer", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Belegart", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Lieferdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            retval.AddColumn("Lieferwoche", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Menge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Mengeneinheit", 10, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return retval;
        }

        /// <summary>
        /// Describes fifteen columns, positions 0 to 14. Seven of them have the sixth argument
        /// true: BelPosID, Referenz1 through Referenz5, and Mandant. This is the largest group with
        /// that flag in any table here.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionenReferenz()
        {
            ITableInfo retval = new TableInfo("KHKVKBelegePositionenReferenz", true, true);

            retval.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Referenz1 to Referenz5 are declared identically as Int32 columns with the sixth
            // argument true, differing only in name and position (1 to 5). Adding a sixth would
            // require renumbering Mandant and every column after it.
            retval.AddColumn("Referenz1", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Referenz2", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Referenz3", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Referenz4", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Referenz5", 5, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // VorID, BelID and VorPosID return to the fifth-argument-true pattern.
            // Gleichgewichtsstatistik and GleichgewichtsstatistikReferenz do the same as Int16
            // columns.
            retval.AddColumn("VorID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("BelID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("VorPosID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("Gleichgewichtsstatistik", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("GleichgewichtsstatistikReferenz", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            retval.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("MengeBasis", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            retval.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return retval;
        }

        /// <summary>
        /// Describes the smallest table in the class, seven columns at positions 0 to 6. Its first
        /// five columns all have the sixth argument true, followed by KZBestandBuchen and
        /// Timestamp.
        /// </summary>
        public static ITableInfo GetInfoVKBelegePositionenSerienNr()
        {
            ITableInfo retval = new TableInfo("KHKVKBelegePositionenSerienNr", true, true);

            retval.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("BelPosStID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            retval.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Seriennummer is the only String column in this table, with size 50. It sits between
            // PlatzID and Mandant with the sixth argument true, the same place Charge occupies in
            // the Chargen table.
            retval.AddColumn("Seriennummer", 3, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
            retval.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            retval.AddColumn("KZBestandBuchen", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // With no quantity columns in this table, Timestamp sits at position 6, directly after
            // KZBestandBuchen. It keeps the same argument list used for Timestamp in every other
            // method.
            retval.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return retval;
        }
    }
}
