/*
 * Builds schema descriptions for a group of database tables, with one static factory per table.
 * Each factory creates a TableInfo from the table name, adds its columns in order and returns the
 * result as an ITableInfo. The methods share no state and never call one another, and every call
 * constructs a fresh TableInfo, so they can be invoked in any order and any number of times. Every
 * table has an Int16 Mandant column and ends with a byte[] Timestamp column. Each AddColumn call
 * passes the column name, its zero-based ordinal, ten further settings and the CLR type of its
 * values.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes KHKPpsFfApMaRueckmeldung in twelve columns. Only RueckmeldungId and Mandant
        /// pass true as the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsFfApMaRueckmeldung()
        {
            // The two boolean arguments after the table name are true for every table built in
            // this file.
            var tableInfo = new TableInfo("KHKPpsFfApMaRueckmeldung", true, true);
            // The second argument is the zero-based ordinal and follows the order of the AddColumn
            // calls: RueckmeldungId is 0 and Timestamp is 11. A column inserted in the middle
            // therefore leaves every later ordinal to be shifted to keep that sequence unbroken.
            tableInfo.AddColumn("RueckmeldungId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant is the only column in the file that passes true as the tenth argument. Every
            // table includes it as Int16, at an ordinal from 1 to 3 depending on how many columns
            // precede it.
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Typ is the only column in this table with a nonzero fourth argument (2). Across the
            // file that argument is nonzero only on string columns, for example 128 for Bearbeiter
            // and 20 for Kto.
            tableInfo.AddColumn("Typ", 2, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PlatzId", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // From Menge through LagerBuchID the fifth argument is false, whereas Typ and PlatzId
            // pass true. Every remaining boolean setting on these columns is false.
            tableInfo.AddColumn("Menge", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // BelIDFa and BelPosIDFa are spelled with upper-case ID here, but BelIdFa and
            // BelPosIdFa in KHKPpsFfBeistellPos. Each literal stands as written for its own table.
            tableInfo.AddColumn("BelIDFa", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosIDFa", 6, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelID", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosID", 8, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("LagerJobID", 9, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("LagerBuchID", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Timestamp closes every table in this file with the same pattern: third and eighth
            // arguments true, fourth argument 0 and type byte[]. Its ordinal is always the column
            // count minus one, here 12 columns giving 11.
            tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            // The TableInfo just built is handed back typed only as the ITableInfo interface; each
            // method in this file ends this way.
            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBeistell in twenty-one columns. Only BelId and Mandant pass true as
        /// the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBeistell()
        {
            var tableInfo = new TableInfo("KHKPpsFfBeistell", true, true);
            // BelId passes true as both the sixth and the ninth argument. The ninth is true
            // elsewhere only on BelPosId in KHKPpsFfBeistellPos and BeistellId in
            // KHKPpsFfMatBeigestellt.
            tableInfo.AddColumn("BelId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Bearbeiter", 2, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Belegdatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Belegnummer", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Belegjahr", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Kopftext and Fusstext are strings with a fourth argument of 0 and a twelfth argument
            // of true. Dimensionstext in KHKPpsFfBeistellPos is the only other column with that
            // combination.
            tableInfo.AddColumn("Kopftext", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Fusstext", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("Kto", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Adresse", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The address block from Matchcode to Ort passes fourth arguments of 50, 50, 50, 50,
            // 64, 64, 3, 24 and 40 in turn. Each value appears only in this table's description,
            // so changing one affects no other table here.
            tableInfo.AddColumn("Matchcode", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Anrede", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Name1", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Name2", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Zusatz", 14, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Strasse", 15, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Land", 16, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PLZ", 17, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Ort", 18, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // IstErledigt passes false as the fifth argument, unlike the columns around it. It has
            // the same full pattern in KHKPpsFfBestellmengen, KHKPpsFfMatBeigestellt and
            // KHKPpsFfMaterial.
            tableInfo.AddColumn("IstErledigt", 19, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBeistellPos in twenty-four columns. BelId, BelPosId and Mandant pass
        /// true as the sixth argument, and of these only BelPosId also passes true as the ninth.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBeistellPos()
        {
            var tableInfo = new TableInfo("KHKPpsFfBeistellPos", true, true);
            tableInfo.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // Because BelId and BelPosId come first, Mandant sits at ordinal 2 in this table
            // rather than 1.
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BeistellId", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Bestellnummer", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("PosType", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Dimensionstext, unlike the other strings in this table, has a fourth argument of 0
            // and a twelfth argument of true.
            tableInfo.AddColumn("Dimensionstext", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn("BelIdFa", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosIdFa", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Sollstarttermin", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Matchcode", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung1", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bezeichnung2", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Artikelnummer", 14, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungId", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Lagermengeneinheit", 16, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Nks", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Projekt", 18, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("LagerJobId", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Nachweispflicht is listed before Chargenpflicht here and in KHKPpsFfMaterial, but
            // after it in KHKPpsFfBestellmengen. The ordinals therefore differ between those
            // tables.
            tableInfo.AddColumn("Nachweispflicht", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Chargenpflicht", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBeistellPosChargen. Five columns pass true as the sixth argument:
        /// BelId, BelPosId, PlatzId, Mandant and Charge. Menge is the only column that passes true
        /// as the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBeistellPosChargen()
        {
            var tableInfo = new TableInfo("KHKPpsFfBeistellPosChargen", true, true);
            tableInfo.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Charge is the only string column in this table that passes true as the sixth
            // argument; its fourth argument is 50.
            tableInfo.AddColumn("Charge", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBeistellPosLager. Its first four columns and their settings are
        /// identical to those in KHKPpsFfBeistellPosChargen and KHKPpsFfBeistellPosSerienNr. Unlike
        /// those two tables, it passes false as the sixth argument for every column after Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBeistellPosLager()
        {
            var tableInfo = new TableInfo("KHKPpsFfBeistellPosLager", true, true);
            tableInfo.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Lagerbezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("LagerBuchId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBeistellPosSerienNr: the same four leading columns followed by
        /// Seriennummer, which passes true as the sixth argument. With no Menge column, Timestamp
        /// lands at ordinal 5.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBeistellPosSerienNr()
        {
            var tableInfo = new TableInfo("KHKPpsFfBeistellPosSerienNr", true, true);
            tableInfo.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Seriennummer", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfBestellmengen in eighteen columns. Only VorPosID and Mandant pass true
        /// as the sixth argument, while BelIDFa and VorID pass true as the fifth.
        /// </summary>
        public static ITableInfo GetInfoPpsFfBestellmengen()
        {
            var tableInfo = new TableInfo("KHKPpsFfBestellmengen", true, true);
            tableInfo.AddColumn("VorPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("BelIDFa", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Ressourcenartikel", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("RessAuspraegungId", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The four decimal columns Bestellmenge, Liefermenge, Bestellpreis and Retourmenge all
            // pass true as the fifth argument. IstErledigt at ordinal 12 passes false.
            tableInfo.AddColumn("Bestellmenge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Liefermenge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Bestellpreis", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Retourmenge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("IstErledigt", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("BelIdBestellung", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosIdBestellung", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Chargenpflicht", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Nachweispflicht", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfMaRmChargen. RueckmeldungId, Charge and Mandant pass true as the sixth
        /// argument. Menge passes false as the fifth argument, as it does in
        /// KHKPpsFfApMaRueckmeldung, whereas Menge passes true in the KHKPpsFfBeistellPos tables.
        /// </summary>
        public static ITableInfo GetInfoPpsFfMaRmChargen()
        {
            var tableInfo = new TableInfo("KHKPpsFfMaRmChargen", true, true);
            tableInfo.AddColumn("RueckmeldungId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Charge sits at ordinal 1, ahead of Mandant, which moves Mandant to ordinal 2.
            tableInfo.AddColumn("Charge", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Menge", 3, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfMaRmSerienNr, the layout of KHKPpsFfMaRmChargen without its Menge
        /// column. RueckmeldungId, Seriennummer and Mandant pass true as the sixth argument,
        /// followed by Timestamp at ordinal 3.
        /// </summary>
        public static ITableInfo GetInfoPpsFfMaRmSerienNr()
        {
            var tableInfo = new TableInfo("KHKPpsFfMaRmSerienNr", true, true);
            tableInfo.AddColumn("RueckmeldungId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Seriennummer", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfMatBeigestellt in twenty-three columns. BeistellId passes true as the
        /// sixth and ninth arguments, and Mandant passes true as the sixth and tenth. No other
        /// column here passes true as the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsFfMatBeigestellt()
        {
            var tableInfo = new TableInfo("KHKPpsFfMatBeigestellt", true, true);
            tableInfo.AddColumn("BeistellId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Artikelnummer", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelIdFa", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("BelPosIDFa", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeGebucht", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Materialteileart is a string with a fourth argument of 3, here and in
            // KHKPpsFfMaterial.
            tableInfo.AddColumn("Materialteileart", 12, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // Apart from Mandant, IstGeaendert, IstManuell and IstErledigt are the Int16 columns
            // in this table that pass false as the fifth argument. Other Int16 columns in the
            // file, such as Nachweispflicht, Chargenpflicht, PosType and Nks, pass true.
            tableInfo.AddColumn("IstGeaendert", 13, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("IstManuell", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Fremdfertiger", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Lagermengeneinheit", 16, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Bedarfstermin", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Bedarfswoche", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("IstErledigt", 19, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // MengeBuchen and RetourId follow IstErledigt, taking ordinals 20 and 21 and pushing
            // Timestamp to 22.
            tableInfo.AddColumn("MengeBuchen", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("RetourId", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfMaterial in twenty columns. Besides Mandant, two columns pass true as
        /// the sixth argument: BelPosIDFa at ordinal 0 and VorPosID at ordinal 8.
        /// </summary>
        public static ITableInfo GetInfoPpsFfMaterial()
        {
            var tableInfo = new TableInfo("KHKPpsFfMaterial", true, true);
            tableInfo.AddColumn("BelPosIDFa", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("BelIdFa", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Materialteileart", 5, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Liefertermin", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("VorID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // VorPosID passes false as the fifth and true as the sixth argument, like BelPosIDFa
            // and Mandant, while its neighbour VorID passes true as the fifth.
            tableInfo.AddColumn("VorPosID", 8, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("MengeBasis", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBedarf", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeBedarfGesamt", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("MengeGebucht", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("LagerJobID", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("LagerBuchID", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Projekt", 15, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            // IstErledigt sits at ordinal 16, ahead of Nachweispflicht and Chargenpflicht, which
            // then take 17 and 18.
            tableInfo.AddColumn("IstErledigt", 16, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Nachweispflicht", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Chargenpflicht", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }

        /// <summary>
        /// Describes KHKPpsFfMeldebestand in six columns. Lagerkennung, Artikelnummer,
        /// AuspraegungId and Mandant all pass true as the sixth argument. This makes it the only
        /// table here in which two string columns do so, with fourth arguments of 10 and 31.
        /// </summary>
        public static ITableInfo GetInfoPpsFfMeldebestand()
        {
            var tableInfo = new TableInfo("KHKPpsFfMeldebestand", true, true);
            // Lagerkennung opens the table, so Mandant falls to ordinal 3 behind the three columns
            // before it.
            tableInfo.AddColumn("Lagerkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn("AuspraegungId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Meldebestand passes false as the fifth argument, as does every other column of this
            // table except Timestamp, which follows its own fixed pattern.
            tableInfo.AddColumn("Meldebestand", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return tableInfo;
        }
	}
}
