/*
 * Describes the columns of fifteen database tables, with one static method per table in this part
 * of the partial MainEntityTableInfo class. Each method creates a new TableInfo from the table
 * name and two true flags, adds every column through AddColumn with a running ordinal that starts
 * at 0 and rises by one, and returns the result as ITableInfo. The methods read and write no
 * fields, so they can be called in any order, and each call builds a fresh object. In every table
 * here, Timestamp is the last column, has the type byte array, and is the only column that sets
 * the third and eighth arguments, while every Mandant column sets the tenth.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using Renlarex.OfficeLine.Data.Schema;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLieferschwellen.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLieferschwellen()
        {
            // The sixth argument is true only for Land and Mandant, so these two columns form the
            // key. Every key column in this file passes false as the fifth argument, except
            // Mandant in the two Logbuch tables, which set no key.
            ITableInfo tableInfo = new TableInfo("ELBELORLieferschwellen", true, true);
            // The fourth argument is a length. String columns pass a size here and other types
            // pass 0. Land's length of 2 is the smallest string length in the file.
            tableInfo.AddColumn("Land", 0, false, 2, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Lieferschwelle is a decimal of length 0 that sets the fifth argument, while the
            // Int16 columns Ueberschreitung and VStVerguetung that follow leave every flag false.
            tableInfo.AddColumn("Lieferschwelle", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Ueberschreitung", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("VStVerguetung", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("EUSteuernummer", 6, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            // Timestamp at ordinal 7 closes the list. A new column goes before it, and Timestamp's
            // ordinal moves up by one, which keeps the ordinals contiguous as in every method
            // here.
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLiquiditaetsInfo.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLiquiditaetsInfo()
        {
            // The key is Woche, an Int32, plus Mandant. Six In and ten Out decimal columns follow.
            ITableInfo tableInfo = new TableInfo("ELBELORLiquiditaetsInfo", true, true);
            // Woche is the only Int32 key column that leads a key with Mandant second. In the KHK
            // tables, Eigenschaft is also an Int32 but is followed by another key column before
            // Mandant.
            tableInfo.AddColumn("Woche", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Every In and Out column is a decimal of length 0 with all flags false, so the
            // sixteen value columns differ only in name and ordinal.
            tableInfo.AddColumn("In1", 2, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("In2", 3, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("In3", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("In4", 5, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("In5", 6, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("In6", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // Out1 takes ordinal 8, directly after In6 at 7. An In7 column would push every Out
            // ordinal and Timestamp up by one.
            tableInfo.AddColumn("Out1", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out2", 9, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out3", 10, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out4", 11, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out5", 12, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out6", 13, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out7", 14, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out8", 15, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out9", 16, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Out10", 17, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // The ordinal works out as 2 key columns + 6 In + 10 Out = 18. That gives 19 columns,
            // the most of any table in this file.
            tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLiquiditaetsInfoOptionen.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLiquiditaetsInfoOptionen()
        {
            // The key has three parts: Typ (Int16), Schluessel (a 20-character string) and
            // Mandant. Mandant is the third key column here, while in the two tables above it is
            // the second.
            ITableInfo tableInfo = new TableInfo("ELBELORLiquiditaetsInfoOptionen", true, true);
            tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Schluessel", 1, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // The four Ist columns are all Int16 with length 0 and every flag false. They sit at
            // ordinals 3 to 6, before Timestamp at 7.
            tableInfo.AddColumn("IstSaldo", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("IstScheckumlauf", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("IstGeldtransit", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("IstKreditlinie", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLiquiditaetsInfoPlanung.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLiquiditaetsInfoPlanung()
        {
            // Mandant comes first at ordinal 0 here, followed by Zahlungsrichtung (Int16) and
            // Position (Int32). All three set the key flag.
            ITableInfo tableInfo = new TableInfo("ELBELORLiquiditaetsInfoPlanung", true, true);
            tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Zahlungsrichtung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Position", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Bezeichnung and Datengrundlage set the fifth argument, while Vorzeichentausch leaves
            // it false, as most Int16 columns in this file do.
            tableInfo.AddColumn("Bezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Datengrundlage", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Vorzeichentausch", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp at 6 gives this table seven columns, the same count as
            // ELBELORLiquiditaetsInfoPlanungKonten, which shares its first three.
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLiquiditaetsInfoPlanungKonten.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLiquiditaetsInfoPlanungKonten()
        {
            // The key repeats the three columns of ELBELORLiquiditaetsInfoPlanung and adds
            // KontoVon, so one planning position can hold several account ranges.
            ITableInfo tableInfo = new TableInfo("ELBELORLiquiditaetsInfoPlanungKonten", true, true);
            // These three columns match the first three of GetInfoLiquiditaetsInfoPlanung in name,
            // ordinal, type and flags. Any change to one of them applies to both tables only when
            // it is made in both methods.
            tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Zahlungsrichtung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Position", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // KontoVon and KontoBis are both 20-character strings. Only KontoVon sets the key
            // flag, and only KontoBis sets the fifth argument.
            tableInfo.AddColumn("KontoVon", 3, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("KontoBis", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            // Stichtag is an Int16 of length 0 with all flags false.
            tableInfo.AddColumn("Stichtag", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLogbuch.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLogbuch()
        {
            // No column in ELBELORLogbuch sets the key flag, and here Mandant also passes true in
            // the fifth argument, unlike the key columns elsewhere.
            ITableInfo tableInfo = new TableInfo("ELBELORLogbuch", true, true);
            // Tabelle has length 30 and Datensatz has length 128. ELBELORLogbuchVerweise uses the
            // same two lengths for Tabellenverweis and Datensatzverweis.
            tableInfo.AddColumn("Tabelle", 0, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
            // Datensatz, at 128 characters, shares the largest fixed string length in this file
            // after the 255 columns, together with Benutzer and UserName.
            tableInfo.AddColumn("Datensatz", 1, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
            // Mandant sits at ordinal 2, after Tabelle and Datensatz. It keeps the tenth flag that
            // every Mandant column sets.
            tableInfo.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Bereich", 3, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BereichID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("Aktion", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Benutzer uses length 128, the same as UserName in KHKMandantenBenutzer.
            tableInfo.AddColumn("Benutzer", 6, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
            // Datum is the only DateTime column in this table. Like the other non-string types, it
            // passes length 0.
            tableInfo.AddColumn("Datum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // ID is the only column in the file that sets the ninth flag. ELBELORLogbuchDetails
            // uses an ID column of the same Int32 type as the first part of its key.
            tableInfo.AddColumn("ID", 8, false, 0, true, false, false, false, true, false, false, false, typeof(System.Int32));
            // Timestamp follows ID at ordinal 9, so this table has ten columns.
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLogbuchDetails.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLogbuchDetails()
        {
            // The key is ID, Mandant and Feld. Here ID sets the key flag and leaves the ninth
            // argument false, the opposite of the ID column in ELBELORLogbuch.
            ITableInfo tableInfo = new TableInfo("ELBELORLogbuchDetails", true, true);
            tableInfo.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Feld has length 30, the same length as the Tabelle column in ELBELORLogbuch and
            // ELBELORLogbuchVerweise.
            tableInfo.AddColumn("Feld", 2, false, 30, false, true, false, false, false, false, false, false, typeof(System.String));
            // WertAlt and WertNeu are 255-character strings that set the fifth argument. They
            // share that length with EUSteuernummer and the two Wert columns of the KHK tables.
            tableInfo.AddColumn("WertAlt", 3, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("WertNeu", 4, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLogbuchVerweise.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLogbuchVerweise()
        {
            // Like ELBELORLogbuch, this table sets no key flag on any column.
            ITableInfo tableInfo = new TableInfo("ELBELORLogbuchVerweise", true, true);
            // Tabelle, Datensatz and Mandant repeat the first three columns of ELBELORLogbuch with
            // the same ordinals, lengths and flags.
            tableInfo.AddColumn("Tabelle", 0, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Datensatz", 1, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Tabellenverweis", 3, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Datensatzverweis", 4, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
            // Beschreibung is a 50-character string, the same length as the Bezeichnung columns in
            // the Lieferschwellen and LiquiditaetsInfoPlanung tables.
            tableInfo.AddColumn("Beschreibung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Aenderung is the only column in this table, apart from Timestamp, that leaves the
            // fifth argument false.
            tableInfo.AddColumn("Aenderung", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORLohnarten.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoLohnarten()
        {
            // The key is Lohnartennummer, a 20-character string, plus Mandant.
            ITableInfo tableInfo = new TableInfo("ELBELORLohnarten", true, true);
            tableInfo.AddColumn("Lohnartennummer", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Matchcode is the only string column outside a key that passes false as the fifth
            // argument. Every other non-key string in the file sets it.
            tableInfo.AddColumn("Matchcode", 2, false, 50, false, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("ExterneNummer", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Zuschlag is a decimal that sets the fifth argument, while Abzug, an Int16, leaves it
            // false.
            tableInfo.AddColumn("Zuschlag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn("Abzug", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Memo passes length 0 even though it is a string, and it sets the last flag. Prolog,
            // Epilog and Epilog2 in ELBELORMahntexte are the only other columns that do the same.
            tableInfo.AddColumn("Memo", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            // Aktiv, an Int16 with all flags false, comes after Memo at ordinal 7, so Timestamp
            // lands at 8.
            tableInfo.AddColumn("Aktiv", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORMahntexte.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMahntexte()
        {
            // The key is Mahnstufe (Int16), Sprache (a 10-character string) and Mandant.
            ITableInfo tableInfo = new TableInfo("ELBELORMahntexte", true, true);
            tableInfo.AddColumn("Mahnstufe", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Sprache", 1, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Ansprache", 3, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Titel, with length 100, is the only column in the file of that length.
            tableInfo.AddColumn("Titel", 4, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Prolog", 5, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            tableInfo.AddColumn("Epilog", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            tableInfo.AddColumn("Epilog2", 7, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            // KeinOp returns to a fixed length of 50 after the three text columns that pass 0.
            tableInfo.AddColumn("KeinOp", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Timestamp at 9 gives this table ten columns.
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle KHKMandanten.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMandanten()
        {
            // The key has four columns: Eigenschaft (Int32), Jahr, Mandant and PartnerId. Four is
            // the largest key count in this file, shared with KHKMandantenBenutzer and
            // ELBELORLiquiditaetsInfoPlanungKonten.
            ITableInfo tableInfo = new TableInfo("KHKMandanten", true, true);
            tableInfo.AddColumn("Eigenschaft", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // PartnerId is part of the key and limited to 10 characters. KHKMandantenBenutzer
            // defines the same column.
            tableInfo.AddColumn("PartnerId", 3, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
            // Bezeichnung is limited to 40 characters here, shorter than the 50 used by the
            // Bezeichnung columns of the ELBELOR tables above.
            tableInfo.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Wert", 5, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Typ", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Cache is an Int16 that leaves the fifth argument false, while Attribs is an Int32
            // that sets it.
            tableInfo.AddColumn("Cache", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Attribs", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // Timestamp at 9 follows Attribs at 8.
            tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle KHKMandantenBenutzer.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMandantenBenutzer()
        {
            ITableInfo tableInfo = new TableInfo("KHKMandantenBenutzer", true, true);
            // This table replaces Jahr from KHKMandanten with UserName of length 128 in the
            // key. It also has no Bezeichnung, Cache or Attribs columns.
            tableInfo.AddColumn("Eigenschaft", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // UserName uses length 128, the same as Benutzer in ELBELORLogbuch.
            tableInfo.AddColumn("UserName", 1, false, 128, false, true, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            tableInfo.AddColumn("PartnerId", 3, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
            // Wert and Typ keep the same lengths, types and flags as in KHKMandanten. Because
            // Bezeichnung is missing, they move from ordinals 5 and 6 down to 4 and 5.
            tableInfo.AddColumn("Wert", 4, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Typ", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp at 6 gives this table seven columns against ten in KHKMandanten.
            tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle KHKMandantenPerioden.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMandantenPerioden()
        {
            // The key is Jahr, Periode and Mandant, all three Int16.
            ITableInfo tableInfo = new TableInfo("KHKMandantenPerioden", true, true);
            tableInfo.AddColumn("Jahr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // PeriodeGesamt is an Int32 with all flags false, while the two key columns before it
            // are Int16.
            tableInfo.AddColumn("PeriodeGesamt", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("BezeichnungPeriode", 4, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            // BezeichnungJahr allows 9 characters and BezeichnungKurz allows 5.
            // ELBELORMandantenPeriodenArchiv and ELBELORMandantenPeriodenPlanung use the same
            // lengths.
            tableInfo.AddColumn("BezeichnungJahr", 5, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BezeichnungKurz", 6, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            // Beginn and Ende are DateTime columns of length 0 that set the fifth argument.
            tableInfo.AddColumn("Beginn", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Ende", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Gesperrt is an Int16 that leaves every flag false.
            tableInfo.AddColumn("Gesperrt", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp at 10 gives this table eleven columns.
            tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORMandantenPeriodenArchiv.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMandantenPeriodenArchiv()
        {
            // The column list matches KHKMandantenPerioden column for column, with the same
            // positions, lengths and flags. A change to one table usually has to be made in the
            // other as well.
            ITableInfo tableInfo = new TableInfo("ELBELORMandantenPeriodenArchiv", true, true);
            tableInfo.AddColumn("Jahr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // This table keeps PeriodeGesamt and Gesperrt, which ELBELORMandantenPeriodenPlanung
            // leaves out.
            tableInfo.AddColumn("PeriodeGesamt", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            tableInfo.AddColumn("BezeichnungPeriode", 4, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BezeichnungJahr", 5, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BezeichnungKurz", 6, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("Beginn", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Ende", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Gesperrt", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp stays at 10, as in KHKMandantenPerioden.
            tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    
        /// <summary>
        /// Ermittelt die Informationen zu Tabelle ELBELORMandantenPeriodenPlanung.
        /// </summary>
        /// <returns><see cref="ITableInfo"/>-Informationen.</returns>
        public static ITableInfo GetInfoMandantenPeriodenPlanung()
        {
            // This table leaves out PeriodeGesamt and Gesperrt, so its columns after Mandant sit
            // one position lower than in KHKMandantenPerioden, and Timestamp sits at 8 instead
            // of 10.
            ITableInfo tableInfo = new TableInfo("ELBELORMandantenPeriodenPlanung", true, true);
            // The three key columns Jahr, Periode and Mandant have the same ordinals 0 to 2 and
            // the same flags as in KHKMandantenPerioden.
            tableInfo.AddColumn("Jahr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // BezeichnungPeriode sits at ordinal 3 here, where the other period tables put
            // PeriodeGesamt.
            tableInfo.AddColumn("BezeichnungPeriode", 3, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BezeichnungJahr", 4, false, 9, true, false, false, false, false, false, false, false, typeof(System.String));
            tableInfo.AddColumn("BezeichnungKurz", 5, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            // The worked shift: Beginn is 6 and Ende is 7 here, against 7 and 8 in
            // KHKMandantenPerioden.
            tableInfo.AddColumn("Beginn", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            tableInfo.AddColumn("Ende", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Timestamp at 8 makes nine columns, two fewer than the other period tables.
            tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
            return tableInfo;
        }
    }
}
