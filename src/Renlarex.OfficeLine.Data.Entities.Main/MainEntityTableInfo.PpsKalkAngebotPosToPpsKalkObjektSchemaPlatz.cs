/*
 * Builds column descriptors for nine tables whose names begin with ELBELORPpsKalk, with one static
 * method per table. Each method creates a new TableInfo and fills it with AddColumn calls before
 * returning it. The methods share no state, so they can be called in any order. Every AddColumn
 * call passes a name, an index, a flag, an integer, eight more flags and a CLR type. Indexes run
 * from zero with no gaps, in call order. Across this file the fourth argument is nonzero only on
 * string columns, and every table ends with a byte[] Timestamp column.
 */
using System;
using System.ComponentModel.DataAnnotations.Schema;
using Renlarex.OfficeLine.Data.Schema;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        
        /// <summary>
        /// Describes 26 columns, indexed 0 to 25. Only the first three set the sixth argument
        /// (AngKalkId, AngKalkPosId, Mandant), and all three leave the fifth argument false.
        /// ObjektKopf has columns named AngKalkId and AngKalkPosId with the same int type, but with
        /// the opposite settings in those two arguments.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkAngebotPos()
        {
      // Every method in this file passes true, true to the constructor. The $ strings have no
      // placeholders, so each name is a plain literal.
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkAngebotPos", true, true);
            tableInfo.AddColumn($"AngKalkId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // The ninth argument is true only here and on KalkulationsId in
            // GetInfoPpsKalkBatchKopf. Both columns are int.
            tableInfo.AddColumn($"AngKalkPosId", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // Every Mandant column in this file is a short with the tenth argument true, and no
            // other column sets that argument. The seventh and eleventh arguments are never true
            // anywhere in this file.
            tableInfo.AddColumn($"Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // From here to Einzelpreis and ZeitRuesten, every column sets the fifth argument and
            // leaves the sixth false. In this method, only Timestamp and the three leading columns
            // differ from that pattern.
            tableInfo.AddColumn($"BelPosReferenz", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"BelId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"BelPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Stufe", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // This is a string column with a fourth argument of 3. String widths in this file are
            // 3, 5, 10, 20, 31, 50, 128 or 255, while numeric, date and byte[] columns always pass
            // 0.
            tableInfo.AddColumn($"PosTyp", 8, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Artikelnummer", 9, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"AuspraegungId", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Variante is typed int here but short in GetInfoPpsKalkObjektKopf and
            // GetInfoPpsKalkBatchPositionen. A value read through one descriptor may not fit the
            // other's type without a conversion.
            tableInfo.AddColumn($"Variante", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Matchcode", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Bezeichnung1", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Bezeichnung2", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Dimensionstext is the only string column in the file whose fourth argument is 0. It
            // is also the only column with the twelfth argument true.
            tableInfo.AddColumn($"Dimensionstext", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            tableInfo.AddColumn($"Fremdfertiger", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Gruppe", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Menge", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Zeit and ZeitRuesten hold time as strings with width 10, not as numeric or date
            // types.
            tableInfo.AddColumn($"Zeit", 19, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // Width 5 here, while the column with the same name in GetInfoPpsKalkObjektPosDetails
            // uses width 20.
            tableInfo.AddColumn($"Lagermengeneinheit", 20, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Dezimalstellenlager", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Einzelpreis", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"EinzelpreisAngebot", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"ZeitRuesten", 24, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is the only kind of column that sets the third and eighth arguments, in
            // every method. Its index 25 is the last one, so the table has 26 columns.
            tableInfo.AddColumn($"Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 12 columns. KalkulationsId is the only column with both the sixth and ninth
        /// arguments true, besides AngKalkPosId. The same name in GetInfoPpsKalkBatchPositionen
        /// leaves the ninth argument false.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkBatchKopf()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkBatchKopf", true, true);
            tableInfo.AddColumn($"KalkulationsId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Datum", 2, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            tableInfo.AddColumn($"Bearbeiter", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Kalkulationsschema", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Preisbasis", 5, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // The four short columns from index 6 to 9 leave both the fifth and sixth arguments
            // false. Preisliste, also a short, sets the fifth.
            tableInfo.AddColumn($"BGAufloesen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"MatGemeinkosten", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"FertGemeinkosten", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"MatGemeinkostenAufFertArtikel", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Preisliste", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 14 columns. The first four set the sixth argument, and so does AuspraegungID
        /// at index 12. That makes it the only table where a sixth-argument column follows ordinary
        /// ones.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkBatchPositionen()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkBatchPositionen", true, true);
            // Unlike KalkulationsId in GetInfoPpsKalkBatchKopf, the ninth argument is false here.
            // No column in this table sets it.
            tableInfo.AddColumn($"KalkulationsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Ressourcenliste is one of two string columns in the file that set the sixth
            // argument. The other is Platzhalter, in the two placeholder tables.
            tableInfo.AddColumn($"Ressourcenliste", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Variante", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // From Menge to LEKOld, the decimals leave both the fifth and sixth arguments false.
            // Each value has an Old partner directly after it: VkPreis/VkPreisOld, KEK/KEKOld,
            // LEK/LEKOld.
            tableInfo.AddColumn($"Menge", 5, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"VkPreis", 6, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"VkPreisOld", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"KEK", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"KEKOld", 9, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"LEK", 10, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"LEKOld", 11, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            // The name is spelled AuspraegungID here, while the other tables use AuspraegungId.
            // The strings are passed exactly as written.
            tableInfo.AddColumn($"AuspraegungID", 12, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 23 columns, of which the leading four (ObjektId, KalkId, KalkIndex, Mandant)
        /// set the sixth argument. The same four names open GetInfoPpsKalkObjektPlatzhalter, and
        /// with ObjektPosId added, GetInfoPpsKalkObjektPos.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektKopf()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektKopf", true, true);
            tableInfo.AddColumn($"ObjektId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // AngKalkId and AngKalkPosId match the names and int type of the first two columns in
            // GetInfoPpsKalkAngebotPos. Here, though, they set the fifth argument instead of the
            // sixth.
            tableInfo.AddColumn($"AngKalkId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"AngKalkPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"ObjektTyp", 7, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"AuspraegungId", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Variante", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"BelIdRoot", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Preisbasis", 12, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Menge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"Gemeinkosten", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // The seven shorts from index 15 to 21 leave both the fifth and sixth arguments false,
            // like the short columns at the end of the batch header.
            tableInfo.AddColumn($"BgAufloesen", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"FfAufloesen", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"MatPosZuschlag", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"FertigungPosZuschlag", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"MatGemeinkostenAufFertArtikel", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"MitLosgroesse", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"IstGeloescht", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Has the same column names, types, widths and flags as GetInfoPpsKalkObjektSchemaPlatz,
        /// but adds ObjektId at index 0. Every later index is therefore one higher; for example,
        /// Wert is 6 here and 5 there.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektPlatzhalter()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektPlatzhalter", true, true);
            tableInfo.AddColumn($"ObjektId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // This Platzhalter is a width-3 string with the sixth argument true. The Platzhalter
            // columns in GetInfoPpsKalkObjektPos and GetInfoPpsKalkObjektSchema set the fifth
            // argument instead.
            tableInfo.AddColumn($"Platzhalter", 3, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Bezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Wert", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Fixwert, WertAustausch and Vorgabewert are shorts that leave the fifth and sixth
            // arguments false, as in the schema placeholder table.
            tableInfo.AddColumn($"Fixwert", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"WertAustausch", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Vorgabewert", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 16 columns, led by ObjektId, ObjektPosId, KalkId, KalkIndex and Mandant with
        /// the sixth argument true. Those five names and their order match the start of
        /// GetInfoPpsKalkObjektPosDetails, which inserts ObjektPosDetailId after ObjektPosId.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektPos()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektPos", true, true);
            tableInfo.AddColumn($"ObjektId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"ObjektPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Variable", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Positionstyp", 6, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // Formel uses width 255, the same as Formel in GetInfoPpsKalkObjektSchema.
            tableInfo.AddColumn($"Formel", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Details", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Einmalpreis", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Platzhalter", 10, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // Platzhalterwert, Wert and LgWert are decimals that set the fifth argument. Details,
            // Einmalpreis and Manuell are shorts that do not.
            tableInfo.AddColumn($"Platzhalterwert", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"Wert", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"LgWert", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"Manuell", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 27 columns, indexed 0 to 26. The first six set the sixth argument, the longest
        /// such run in the file.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektPosDetails()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektPosDetails", true, true);
            tableInfo.AddColumn($"ObjektId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"ObjektPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"ObjektPosDetailId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Positionstyp", 6, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Ressourcenummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"AuspraegungId", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mitarbeiter", 9, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Matchcode", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Fremdfertiger", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"FFMatchcode", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Width 20 here, compared with 5 for the column of the same name in
            // GetInfoPpsKalkAngebotPos.
            tableInfo.AddColumn($"Lagermengeneinheit", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Nks", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Menge", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"MengeLg", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"Einzelpreis", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"EinzelpreisLg", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"EinzelpreisManuell", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"ZuschlagProz", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Umrechnungsfaktor is the only decimal in this method that leaves the fifth argument
            // false. Every other decimal here sets it.
            tableInfo.AddColumn($"Umrechnungsfaktor", 21, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"BelId", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"BelPosId", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"RueckmeldungId", 24, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"IstFertigungsartikel", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 17 columns, led by KalkId, KalkIndex, SchemaPosId and Mandant with the sixth
        /// argument true. Unlike the Objekt tables, it has no ObjektId column.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektSchema()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektSchema", true, true);
            tableInfo.AddColumn($"KalkId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"SchemaPosId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // SchemaPos is a short that sets the fifth argument, while SchemaPosId at index 2 is
            // an int that sets the sixth.
            tableInfo.AddColumn($"SchemaPos", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Ebene", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Variable", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Formel", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Bezeichnung", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Positionstyp", 9, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // The five shorts from Details to FormelAenderbar leave the fifth and sixth arguments
            // false. Platzhalter after them, at index 15, sets the fifth.
            tableInfo.AddColumn($"Details", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"TextAenderbar", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"WertAenderbar", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"ParameterAenderbar", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"FormelAenderbar", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Platzhalter", 15, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
        
        /// <summary>
        /// Describes 10 columns, led by KalkId, KalkIndex, Platzhalter and Mandant with the sixth
        /// argument true. GetInfoPpsKalkObjektPlatzhalter repeats this layout after an extra
        /// ObjektId column.
        /// </summary>
        public static ITableInfo GetInfoPpsKalkObjektSchemaPlatz()
        {
      ITableInfo tableInfo = new TableInfo($"ELBELORPpsKalkObjektSchemaPlatz", true, true);
            tableInfo.AddColumn($"KalkId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"KalkIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            tableInfo.AddColumn($"Platzhalter", 2, false, 3, false, true, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            tableInfo.AddColumn($"Bezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            tableInfo.AddColumn($"Wert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            tableInfo.AddColumn($"Fixwert", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"WertAustausch", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            tableInfo.AddColumn($"Vorgabewert", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Index 9 is the last one, giving ten columns in all. Like every table here, the list
            // ends with Timestamp.
            tableInfo.AddColumn($"Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return tableInfo;
        }
    }
}
