/*
 * Describes nine tables, one static method per table. Each method creates a fresh TableInfo from
 * the table name and two true flags, registers its columns with AddColumn and returns the object.
 * The methods share no state and do not call each other, so callers can use them in any order, and
 * each call yields a new object. Every column call passes the column name, a zero-based ordinal
 * that counts up with the call order, ten further values and the CLR type. The last column of
 * every table is Timestamp, a byte array with the third and eighth arguments true.
 */
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>Provides table information for Main.</summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {  
        ///<summary>Returns the ITableInfo for the table tKHKLiquiditaetsInfoPlanungKonten.</summary>
        public static ITableInfo GetInfoTempLiquiditaetsInfoPlanungKonten()
        {
        	// The constructor gets the exact table name and true for both trailing flags, as in
        	// every method here. The calls that follow describe five columns, ordinals 0 through
        	// 4.
        	ITableInfo info = new TableInfo("tKHKLiquiditaetsInfoPlanungKonten", true, true);
        	// ConnID and KontoVon are the only columns of this table with the sixth argument true,
        	// and neither has the fifth true. No column anywhere in this class has both the fifth
        	// and sixth arguments true.
        	info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // In this table the fourth argument is nonzero only for string columns, here 20 for
            // both KontoVon and KontoBis. Numeric, date and byte-array columns pass 0.
            info.AddColumn("KontoVon", 1, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            // KontoBis has the same type and fourth argument as KontoVon but swaps the two flags:
            // the fifth is true and the sixth is false.
            info.AddColumn("KontoBis", 2, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            // Stichtag is declared as Int16 in this table, whereas
            // tKHKLiquiditaetsInfoPlanungKontenCalc below declares a column of the same name as
            // DateTime.
            info.AddColumn("Stichtag", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // Timestamp closes the list at ordinal 4. Its arguments repeat unchanged at the end of
            // every method in this class, and only the ordinal differs: third and eighth true,
            // fourth 0, type byte array.
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	// A new object is built on each call, so changes a caller makes to the returned
        	// TableInfo do not carry over to later calls.
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKLiquiditaetsInfoPlanungKontenCalc.</summary>
        public static ITableInfo GetInfoTempLiquiditaetsInfoPlanungKontenCalc()
        {
        	// Nine columns, ordinals 0 to 8. The first six, ConnID through SaKto, carry the sixth
        	// argument, so this table shares ConnID and KontoVon with the table above and adds
        	// four more columns with that flag.
        	ITableInfo info = new TableInfo("tKHKLiquiditaetsInfoPlanungKontenCalc", true, true);
        	info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Zahlungsrichtung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Position", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Kalenderwoche", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("KontoVon", 4, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("SaKto", 5, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Saldo", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Stichtag is the only column here with the fifth argument true. It is a DateTime,
            // unlike the Int16 Stichtag of tKHKLiquiditaetsInfoPlanungKonten.
            info.AddColumn("Stichtag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Ordinal 8 is one less than the nine AddColumn calls, so the ordinal keeps matching
            // the call position. Adding a column before Timestamp means raising its ordinal to
            // keep that pattern.
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKNakaErfassung.</summary>
        public static ITableInfo GetInfoTempNakaErfassung()
        {
        	// Twenty-one columns, ordinals 0 to 20. Unlike the two tables above, ConnID is not the
        	// first column and does not carry the sixth argument.
        	ITableInfo info = new TableInfo("tKHKNakaErfassung", true, true);
        	// ID is the only column in the class whose eleventh argument is true. Apart from the
        	// Timestamp columns, it is also the only one with the third argument true, and it is
        	// the only column of this table with the sixth argument true.
        	info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
            // ConnID passes false for every flag here. This contrasts with most other tables,
            // where ConnID is among the columns with the sixth argument true.
            info.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Erfassungsdatum", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Verbrauchsdatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Bearbeiter", 4, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            // Projektnummer and Artikelnummer (ordinal 10) are strings with fourth argument 31 and
            // the fifth argument false. Every other string column of this table passes true there.
            info.AddColumn("Projektnummer", 5, false, 31, false, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Projektmatchcode", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("IstStckElement", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Artikelart", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Stuecklistentyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Artikelnummer", 10, false, 31, false, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungID", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Artikelmatchcode", 12, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Ressource", 13, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Mitarbeiter", 14, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            // Menge is a Decimal with the fifth argument false, like IstStckElement and
            // AuspraegungID. The two date columns, Artikelart, Stuecklistentyp and VorPosID pass
            // true instead.
            info.AddColumn("Menge", 15, false, 0, false, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Mengeneinheit", 16, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Status", 17, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            // Verknuepfung and Mengeneinheit pass 2 and 5 as the fourth argument, the smallest
            // nonzero values in this table.
            info.AddColumn("Verknuepfung", 18, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("VorPosID", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPKonfigClassAuspraegungen.</summary>
        public static ITableInfo GetInfoTempPKonfigClassAuspraegungen()
        {
        	// Twelve columns, ordinals 0 to 11. The sixth argument is true on the first five,
        	// Merkmal through AuspraegungID, and on no later column.
        	ITableInfo info = new TableInfo("tKHKPKonfigClassAuspraegungen", true, true);
        	info.AddColumn("Merkmal", 0, false, 40, false, true, false, false, false, false, false, false, typeof(System.String));
            // ConnID sits at ordinal 1 here, after Merkmal, rather than at ordinal 0 as in most
            // tables of this class.
            info.AddColumn("ConnID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Class", 2, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Zuordnung", 3, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Datentyp passes 1 as the fourth argument, the same value as Aenderungskennzeichen in
            // tKHKPpsFaBelegeAGPositionen.
            info.AddColumn("Datentyp", 5, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Auspraegung", 6, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungTxt", 7, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            // AuspraegungInt, AuspraegungFloat and AuspraegungDate follow the string columns
            // Auspraegung and AuspraegungTxt, with types Int32, Double and DateTime. All pass the
            // fifth argument true, and Double appears nowhere else in this class.
            info.AddColumn("AuspraegungInt", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("AuspraegungFloat", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Double));
            info.AddColumn("AuspraegungDate", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPpsBdeFaBelege.</summary>
        public static ITableInfo GetInfoTempPpsBdeFaBelege()
        {
        	// Twenty-five columns, ordinals 0 to 24. The sixth argument is true on the first five,
        	// BelId through ConnId.
        	ITableInfo info = new TableInfo("tKHKPpsBdeFaBelege", true, true);
        	info.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelAgPosId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Mandant is an Int16 with the tenth argument true. Every Mandant column in this class
            // passes the same arguments apart from the ordinal, and no other column sets the tenth
            // argument.
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // The name is spelled ConnId here, as in tKHKPpsFaBelegeAGPositionen, while the other
            // tables use ConnID. Names are passed exactly as written.
            info.AddColumn("ConnId", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Position", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Ressourcetyp", 6, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("TerminalId", 7, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Mitarbeiter", 8, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Ressourcenummer", 9, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("RessMatchcode", 10, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Dimensionstext passes 255, the largest fourth-argument value in the class. The
            // column of the same name in tKHKPpsFaBelegeAGPositionen passes 0 there and sets the
            // last flag instead.
            info.AddColumn("Dimensionstext", 11, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Artikelnummer", 12, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungId", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Variante", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("FaMatchcode", 15, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("FaBezeichnung", 16, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Sollstarttermin", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Sollendtermin", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Sollmenge", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Dezimalstellen", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // Nachweispflicht and Chargenpflicht are Int16 columns with the fifth argument false.
            // Among this table's columns without the sixth argument, only Position shares that.
            info.AddColumn("Nachweispflicht", 21, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Chargenpflicht", 22, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("PlatzId", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Timestamp", 24, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPpsBedarfsabgleich.</summary>
        public static ITableInfo GetInfoTempPpsBedarfsabgleich()
        {
        	// Six columns, ordinals 0 to 5, with ConnID and VerursacherPosID carrying the sixth
        	// argument.
        	ITableInfo info = new TableInfo("tKHKPpsBedarfsabgleich", true, true);
        	info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("VerursacherPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Artikelnummer passes false for the fifth argument, while AuspraegungID and Menge
            // pass true.
            info.AddColumn("Artikelnummer", 2, false, 31, false, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPpsEKBelegeMatBeigestellt.</summary>
        public static ITableInfo GetInfoTempPpsEKBelegeMatBeigestellt()
        {
        	// Fourteen columns, ordinals 0 to 13. The sixth argument is true on the first ten,
        	// ConnID through Artikelnummer, the longest such run in the class.
        	ITableInfo info = new TableInfo("tKHKPpsEKBelegeMatBeigestellt", true, true);
        	info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("BelID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("VorPosID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelIDFa", 5, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosIDFa", 6, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelIDFaVerursacher", 7, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosIDFaVerursacher", 8, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Artikelnummer", 9, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
            // From Menge on, every column except Timestamp passes the fifth argument true and the
            // sixth false.
            info.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Mengeneinheit", 11, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("RueckmeldungID", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPpsEkBelegePosFaMengen.</summary>
        public static ITableInfo GetInfoTempPpsEkBelegePosFaMengen()
        {
        	// Thirteen columns, ordinals 0 to 12. Only ConnID, Mandant, Artikelnummer and
        	// BelPosIDFa carry the sixth argument, so BelIDFa, BelID and BelPosID, which carry it
        	// in tKHKPpsEKBelegeMatBeigestellt, do not here.
        	ITableInfo info = new TableInfo("tKHKPpsEkBelegePosFaMengen", true, true);
        	info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("Artikelnummer", 2, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("BelPosIDFa", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelIDFa", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Projekt", 7, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("RueckmeldungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("MengeBedarf", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("MengeBuchen", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Liefertermin is the only DateTime of this table. Like every column between
            // BelPosIDFa and Timestamp, it passes the fifth argument true.
            info.AddColumn("Liefertermin", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }

        ///<summary>Returns the ITableInfo for the table tKHKPpsFaBelegeAGPositionen.</summary>
        public static ITableInfo GetInfoTempPpsFaBelegeAGPositionen()
        {
        	// Thirty-eight columns, ordinals 0 to 37, the most of any table here. ConnId,
        	// BelAGPosID and Mandant carry the sixth argument.
        	ITableInfo info = new TableInfo("tKHKPpsFaBelegeAGPositionen", true, true);
        	info.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // BelAGPosID is the only column in the class with the ninth argument true.
            info.AddColumn("BelAGPosID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            info.AddColumn("BelID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("BelPosID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
            // Position is Int16 in this table, whereas the Position columns of
            // tKHKLiquiditaetsInfoPlanungKontenCalc and tKHKPpsBdeFaBelege are Int32.
            info.AddColumn("Position", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("RessourceTypAG", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("RessourceNummerAg", 7, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            // Dimensionstext is the only column in the class whose twelfth argument is true. It is
            // also the only string column that passes 0 as the fourth argument, which elsewhere
            // only non-string columns do.
            info.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            info.AddColumn("Leistungsgrad", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("Sollstarttermin", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Iststarttermin", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Sollendtermin", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Istendtermin", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("Status", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("AenderungsIndex", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Aenderungskennzeichen", 17, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
            // The Soll and Ist cost columns, four of each, are all Decimal with the fifth argument
            // true.
            info.AddColumn("SollArbeitsplatzkostenRuesten", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("SollArbeitsplatzkostenBetrieb", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("SollLohnkostenRuesten", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("SollLohnkostenBetrieb", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("WKz", 22, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("IstEinlastungTermin", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("IstBestelltTermin", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("IstGeliefertTermin", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            info.AddColumn("IstArbeitsplatzkostenRuesten", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("IstArbeitsplatzkostenBetrieb", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("IstLohnkostenRuesten", 28, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("IstLohnkostenBetrieb", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BelPosIDRessourcenliste", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            info.AddColumn("Wartezeittext", 31, false, 13, true, false, false, false, false, false, false, false, typeof(System.String));
            info.AddColumn("Wartezeit", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // The four columns from IstManuell to BelegungDauer pass the fifth argument false.
            // Among this table's columns without the sixth argument, only RessourceTypAG, BelID
            // and BelPosID do the same.
            info.AddColumn("IstManuell", 33, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("IstFixZuordnung", 34, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            info.AddColumn("Sollruestzeit", 35, false, 0, false, false, false, false, false, false, false, false, typeof(System.Decimal));
            info.AddColumn("BelegungDauer", 36, false, 0, false, false, false, false, false, false, false, false, typeof(System.Decimal));
            // Timestamp at ordinal 37 matches the 38 column calls. As in every table here, it is
            // the last column added.
            info.AddColumn("Timestamp", 37, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
        	
        	return info;
        }
    }
}
