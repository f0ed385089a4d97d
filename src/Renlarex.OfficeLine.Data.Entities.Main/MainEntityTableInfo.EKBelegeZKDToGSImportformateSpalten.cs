/*
 * Builds schema descriptions for a set of database tables, with one static factory method per
 * table that returns a new ITableInfo. Every method does the same three steps: construct a
 * TableInfo with the table name and two true flags, call AddColumn once per column in ordinal
 * order starting at 0, and return the object. The methods share no state and need no call order,
 * so each call yields an independent object owned by the caller. In every table the leading
 * columns pass a true sixth argument, any Mandant column passes a true tenth argument, and a
 * Byte[] Timestamp column closes the list.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;
    using System;
    
    
    public partial class MainEntityTableInfo
    {
		/// <summary>
		/// Returns the KHKEKBelegeZKD description with 21 columns, ordinals 0 to 20. The argument
		/// after each name is the zero-based ordinal, and throughout this file it equals the
		/// column's position in the call sequence. BelID, ID and Mandant are the leading columns
		/// with a true sixth argument.
		/// </summary>
		public static ITableInfo GetInfoEKBelegeZKD()
        {
            // Every factory in this file passes the same two true flags here, so the tables differ
            // only in the name string and the column list that follows.
            ITableInfo obj = new TableInfo("KHKEKBelegeZKD", true, true);
	        // BelID has the shape every leading column in this file shares: a true sixth argument,
	        // a false fifth argument and 0 as the fourth. Some leading columns also set extra
	        // flags.
	        obj.AddColumn("BelID",                    0,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        // ID is the only column in the file with a true eleventh argument. It also has a true
	        // third argument, which elsewhere only the Timestamp columns have, so its flags differ
	        // from BelID beside it even though both are leading Int32 columns.
	        obj.AddColumn("ID",                       1,      true,    0,      false,   true,    false,   false,   false,   false,   true,    false,    typeof (System.Int32));
	        // Mandant is Int16 and sets the tenth argument, a flag no other column name sets. The
	        // same pattern repeats in every table below that has a Mandant column, whether it sits
	        // at ordinal 1, 2 or 3.
	        obj.AddColumn("Mandant",                  2,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        // From here on, string columns pass a positive fourth argument (10 here, 255 for the
	        // two Bedingung columns, 1400 for AZV), while numeric, date and byte columns pass 0.
	        // Most payload columns pass a true fifth argument.
	        obj.AddColumn("Zahlungskond",             3,      false,   10,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Inkassoart",               4,      false,   10,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Nettobedingung",           5,      false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Skontobedingung1",         6,      false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Skontobedingung2",         7,      false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Skontoprozent1",           8,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("Skontoprozent2",           9,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        // IstStandard is Int16 and passes false as the fifth argument, unlike the payload
	        // columns around it. IstErledigt and IstSkontierfaehig in the next table follow the
	        // same pattern.
	        obj.AddColumn("IstStandard",              10,     false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Betrag",                   11,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("Faelligkeit",              12,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.DateTime));
	        obj.AddColumn("KKGesellschaft",           13,     false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KKNummer",                 14,     false,   20,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KKGenehmigung",            15,     false,   20,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KKInhaber",                16,     false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KKGueltigkeit",            17,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("AZV",                      18,     false,   1400,   true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("BetragNichtSkontierfaehig",19,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        // Timestamp closes the list at ordinal 20. Its Byte[] type and its true third and
	        // eighth arguments are identical in every table here. To keep that pattern, add new
	        // columns before it and give Timestamp the next free ordinal so the sequence stays
	        // contiguous.
	        obj.AddColumn("Timestamp",                20,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			// Nothing is cached, so each call allocates and fills a fresh TableInfo.
			return obj;
        }
		/// <summary>
		/// Returns the KHKEKBelegeZuschlaege description with 20 columns, ordinals 0 to 19. Four
		/// leading columns carry the true sixth argument: BelID, ZuschlagID, VorPosID and Mandant,
		/// with Mandant at ordinal 3.
		/// </summary>
		public static ITableInfo GetInfoEKBelegeZuschlaege()
        {
            ITableInfo obj = new TableInfo("KHKEKBelegeZuschlaege", true, true);
	        // BelID uses the same Int32 type and the same arguments as the BelID column in
	        // GetInfoEKBelegeZKD.
	        obj.AddColumn("BelID",              0,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("ZuschlagID",         1,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        // VorPosID is Int32 here as in GetInfoEKVorgaengePositionen. There it also sets the
	        // ninth argument, which this entry leaves false.
	        obj.AddColumn("VorPosID",           2,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Mandant",            3,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        // The payload columns from Zuschlag onward pass 0 as the fourth argument, except
	        // Sachkonto, which is a string with 20. Steuerperiode is the only Int32 among them.
	        obj.AddColumn("Zuschlag",           4,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("ZuschlagIntern",     5,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("AbWert",             6,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("Sortierung",         7,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Erloescode",         8,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Sachkonto",          9,      false,   20,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Steuerklasse",       10,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Steuerperiode",      11,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Steuercode",         12,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Steuerbetrag",       13,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        // IstErledigt, ReverseCharge and IstSkontierfaehig pass false as the fifth argument,
	        // while the other Int16 payload columns here, such as SCKennzeichen and
	        // Besteuerungsart, pass true.
	        obj.AddColumn("IstErledigt",        14,     false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("SCKennzeichen",      15,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("ReverseCharge",      16,     false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Besteuerungsart",    17,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("IstSkontierfaehig",  18,     false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        // Timestamp sits at ordinal 19 here, directly after the last payload column, following
	        // the same closing pattern as in every other table.
	        obj.AddColumn("Timestamp",          19,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the KHKEKVorgaenge description with 11 columns, ordinals 0 to 10. VorID and
		/// Mandant are the two leading columns.
		/// </summary>
		public static ITableInfo GetInfoEKVorgaenge()
        {
            ITableInfo obj = new TableInfo("KHKEKVorgaenge", true, true);
	        // VorID sets the ninth argument. In this file only this column and VorPosID in
	        // GetInfoEKVorgaengePositionen do so, and each is the first Int32 column of its table.
	        obj.AddColumn("VorID",       0,      false,   0,      false,   true,    false,   false,   true,    false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Mandant",     1,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        obj.AddColumn("Matchcode",   2,      false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Empfaenger",  3,      false,   20,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // Wert and WertEW are both Decimal with 0 as the fourth argument. WKz is a string
	        // whose fourth argument is 3.
	        obj.AddColumn("Wert",        4,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("WertEW",      5,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("WKz",         6,      false,   3,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // GGErfuellt is Int16 with a false fifth argument, the same as the column of that name
	        // in GetInfoEKVorgaengePositionen. Erstanlage and Aenderung are DateTime columns with
	        // a true fifth argument.
	        obj.AddColumn("GGErfuellt",  7,      false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Erstanlage",  8,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.DateTime));
	        obj.AddColumn("Aenderung",   9,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.DateTime));
	        obj.AddColumn("Timestamp",   10,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the KHKEKVorgaengePositionen description with 12 columns, ordinals 0 to 11. Only
		/// VorPosID and Mandant are leading here, so VorID at ordinal 3 is an ordinary payload
		/// column, although in GetInfoEKVorgaenge it sets the sixth and ninth arguments.
		/// </summary>
		public static ITableInfo GetInfoEKVorgaengePositionen()
        {
            ITableInfo obj = new TableInfo("KHKEKVorgaengePositionen", true, true);
	        obj.AddColumn("VorPosID",        0,      false,   0,      false,   true,    false,   false,   true,    false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Mandant",         1,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        // PosType is Int16 with a false fifth argument, like GGErfuellt further down. The
	        // other payload columns in this table pass true.
	        obj.AddColumn("PosType",         2,      false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("VorID",           3,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        // Artikelnummer is a string with a fourth argument of 31. AuspraegungID is Int32.
	        obj.AddColumn("Artikelnummer",   4,      false,   31,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("AuspraegungID",   5,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("GGErfuellt",      6,      false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        // GGBestellt, GGGeliefert, GGRetour and GGBerechnet are Decimal with a true fifth
	        // argument, in contrast to the Int16 GGErfuellt just before them.
	        obj.AddColumn("GGBestellt",      7,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("GGGeliefert",     8,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("GGRetour",        9,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("GGBerechnet",     10,     false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Decimal));
	        obj.AddColumn("Timestamp",       11,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the ELBELORElster description with 10 columns, ordinals 0 to 9. Five leading
		/// columns carry the true sixth argument: ZulassungsNummer, UebermittlungsStand,
		/// UebermittlungsNummer, Mandant and Test.
		/// </summary>
		public static ITableInfo GetInfoElster()
        {
            ITableInfo obj = new TableInfo("ELBELORElster", true, true);
	        // ZulassungsNummer is the first column and a string, with a fourth argument of 8.
	        // Mandant therefore sits at ordinal 3 rather than 1.
	        obj.AddColumn("ZulassungsNummer",   0,      false,   8,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("UebermittlungsStand",1,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("UebermittlungsNummer",2,     false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Mandant",            3,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        obj.AddColumn("Test",               4,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Ueberlaufzaehler",   5,      false,   0,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        // ErstesSendenDatum and ErstesSendenUhrzeit are declared as strings with fourth
	        // arguments 8 and 6, not as DateTime, so their values pass through this description as
	        // text.
	        obj.AddColumn("ErstesSendenDatum",  6,      false,   8,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("ErstesSendenUhrzeit",7,      false,   6,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // Daten has the largest fourth argument in the file, 7900. Unlike the payload strings
	        // around it, it passes false as the fifth argument.
	        obj.AddColumn("Daten",              8,      false,   7900,   false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Timestamp",          9,      true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the ELBELOREmailTexte description with 16 columns, ordinals 0 to 15. Benutzer
		/// (128), Sprache (10), Belegart (Int32) and Mandant are the leading columns.
		/// </summary>
		public static ITableInfo GetInfoEmailTexte()
        {
            ITableInfo obj = new TableInfo("ELBELOREmailTexte", true, true);
	        obj.AddColumn("Benutzer",           0,      false,   128,    false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Sprache",            1,      false,   10,     false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Belegart",           2,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Mandant",            3,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        obj.AddColumn("EMailAnsprache",     4,      false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // EMailText and the five columns after it pass 0 as the fourth argument and true as
	        // the twelfth. Throughout this file, every string with a true twelfth argument has a
	        // fourth argument of 0, and every other string has a positive one, so change the two
	        // arguments together.
	        obj.AddColumn("EMailText",          5,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("EMailSignatur",      6,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("EMailSignaturHTML",  7,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("EMailSignaturRTF",   8,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("EMailBetreff",       9,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("EMailTextHTML",      10,     false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        // EMailAn, EMailCc, EMailBcc and EMailAntwortenAn go back to a fourth argument of 255
	        // with the twelfth argument false.
	        obj.AddColumn("EMailAn",            11,     false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("EMailCc",            12,     false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("EMailBcc",           13,     false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("EMailAntwortenAn",   14,     false,   255,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Timestamp",          15,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the ELBELORExcelExportImportDefinition description with 26 columns, ordinals 0
		/// to 25. Bezeichnung, Mandant, Aktion and Mode are leading. Arbeitsblatt is Int16 and
		/// passes false as both its fifth and sixth arguments.
		/// </summary>
		public static ITableInfo GetInfoExcelExportImportDefinition()
        {
            ITableInfo obj = new TableInfo("ELBELORExcelExportImportDefinition", true, true);
	        obj.AddColumn("Bezeichnung",           0,      false,   50,     false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
            obj.AddColumn("Mandant",               1,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        obj.AddColumn("Aktion",                2,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Mode",                  3,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Arbeitsblatt",          4,      false,   0,      false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        // From KtoVon onward the columns come in Von/Bis pairs, ten pairs in all, filling
	        // ordinals 5 to 24. Each is a string with a fourth argument of 7 and a true fifth
	        // argument. Adding a pair means moving Timestamp past the new ordinals.
	        obj.AddColumn("KtoVon",                5,      false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KtoBis",                6,      false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KtoMatchcodeVon",       7,      false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("KtoMatchcodeBis",       8,      false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("BestellnummerVon",      9,      false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("BestellnummerBis",      10,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("ArtikelnummerVon",      11,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("ArtikelnummerBis",      12,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("ArtikelBezeichnungVon", 13,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("ArtikelBezeichnungBis", 14,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // MengeVon, MengeBis, NeuerPreisVon and NeuerPreisBis are strings like the other
	        // pairs, not Decimal, so they keep the same fourth argument of 7.
	        obj.AddColumn("MengeVon",              15,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("MengeBis",              16,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("NeuerPreisVon",         17,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("NeuerPreisBis",         18,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("VariantenBezeichnungVon",19,    false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("VariantenBezeichnungBis",20,    false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Merkmal1Von",           21,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Merkmal1Bis",           22,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Merkmal2Von",           23,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Merkmal2Bis",           24,     false,   7,      true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // Timestamp takes ordinal 25, the first ordinal after the last pair.
	        obj.AddColumn("Timestamp",             25,     true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Builds the column description for fixed accounts.
		/// </summary>
		public static ITableInfo GetInfoFestkonten()
        {
            // Typ, Steuercode, GueltigAb and Mandant are the leading columns. This makes GueltigAb
            // the only DateTime among the leading columns anywhere in this file.
            ITableInfo obj = new TableInfo("KHKFestkonten", true, true);
	        obj.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (System.Int16));
	        obj.AddColumn("Steuercode", 1, false, 0, false, true, false, false, false, false, false, false, typeof (System.Int16));
	        obj.AddColumn("GueltigAb", 2, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
	        obj.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof (System.Int16));
	        // Bezeichnung (40) and Kto (20) are the only strings, and all payload columns here
	        // pass a true fifth argument. This factory writes each call on one line, but its
	        // argument order is the same as in the others.
	        obj.AddColumn("Bezeichnung", 4, false, 40, true, false, false, false, false, false, false, false, typeof (System.String));
	        obj.AddColumn("Kto", 5, false, 20, true, false, false, false, false, false, false, false, typeof (System.String));
	        obj.AddColumn("Ktotyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof (System.Int16));
	        obj.AddColumn("Status", 7, false, 0, true, false, false, false, false, false, false, false, typeof (System.Int16));
	        obj.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the KHKGruppen description with 8 columns, ordinals 0 to 7. Typ is Int32 here,
		/// while Typ in GetInfoFestkonten is Int16. Gruppe is a string and GruppeInt an Int32, and
		/// both are leading columns together with Mandant.
		/// </summary>
		public static ITableInfo GetInfoGruppen()
        {
            ITableInfo obj = new TableInfo("KHKGruppen", true, true);
	        obj.AddColumn("Typ",        0,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Gruppe",     1,      false,   10,     false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("GruppeInt",  2,      false,   0,      false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int32));
	        obj.AddColumn("Mandant",    3,      false,   0,      false,   true,    false,   false,   false,   true,    false,   false,    typeof (System.Int16));
	        obj.AddColumn("Bezeichnung",4,      false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Tag",        5,      false,   50,     true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // Memo passes 0 as the fourth argument and true as the twelfth, the same combination
	        // as the EMail text columns and the Memo column of GetInfoGSImportformate.
	        obj.AddColumn("Memo",       6,      false,   0,      true,    false,   false,   false,   false,   false,   false,   true,     typeof (System.String));
	        obj.AddColumn("Timestamp",  7,      true,    0,      false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Returns the KHKGSImportformate description with 17 columns, ordinals 0 to 16. It has no
		/// Mandant column, so only Name and GenericImportClass carry the true sixth argument, and
		/// no column sets the tenth.
		/// </summary>
		public static ITableInfo GetInfoGSImportformate()
        {
            ITableInfo obj = new TableInfo("KHKGSImportformate", true, true);
	        obj.AddColumn("Name",                    0,    false,   30,     false,   true,    false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("GenericImportClass",      1,    false,   0,      false,   true,    false,   false,   false,   false,   false,   false, typeof (System.Int16));
	        // Trennzeichen and Dezimaltrennzeichen pass a fourth argument of 1. They, the two
	        // Format columns and the Int16 OEM2Ansi and ErsteZeileFeldnamen all pass false as the
	        // fifth argument. From SollKz on, the fifth argument is true.
	        obj.AddColumn("Trennzeichen",            2,    false,   1,      false,   false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("Dezimaltrennzeichen",     3,    false,   1,      false,   false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("FormatValutadatum",       4,    false,   10,     false,   false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("FormatBuchungsdatum",     5,    false,   10,     false,   false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("OEM2Ansi",                6,    false,   0,      false,   false,   false,   false,   false,   false,   false,   false, typeof (System.Int16));
	        obj.AddColumn("ErsteZeileFeldnamen",     7,    false,   0,      false,   false,   false,   false,   false,   false,   false,   false, typeof (System.Int16));
	        // SollKz and HabenKz are strings with a fourth argument of 2. Library and Class after
	        // them use 40.
	        obj.AddColumn("SollKz",                  8,    false,   2,      true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("HabenKz",                 9,    false,   2,      true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("Library",                 10,   false,   40,     true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("Class",                   11,   false,   40,     true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("Memo",                    12,   false,   0,      true,    false,   false,   false,   false,   false,   false,   true,  typeof (System.String));
	        // FormatTyp is Int32. AufwandskontoGebuehr and ZwischenkontoGebuehr use a fourth
	        // argument of 20, the same as Kto in GetInfoFestkonten and Sachkonto in
	        // GetInfoEKBelegeZuschlaege.
	        obj.AddColumn("FormatTyp",               13,   false,   0,      true,    false,   false,   false,   false,   false,   false,   false, typeof (System.Int32));
	        obj.AddColumn("AufwandskontoGebuehr",    14,   false,   20,     true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("ZwischenkontoGebuehr",    15,   false,   20,     true,    false,   false,   false,   false,   false,   false,   false, typeof (System.String));
	        obj.AddColumn("Timestamp",               16,   true,    0,      false,   false,   false,   true,    false,   false,   false,   false, typeof (System.Byte[]));
			return obj;
        }
		/// <summary>
		/// Builds the column description for the columns of a bank statement import format.
		/// </summary>
		public static ITableInfo GetInfoGSImportformateSpalten()
        {
            // There is no Mandant column here either. Importformat is a string with a fourth
            // argument of 30, the same as Name in GetInfoGSImportformate, and it forms the two
            // leading columns together with the Int16 Spalte. The table has 6 columns.
            ITableInfo obj = new TableInfo("KHKGSImportformateSpalten", true, true);
	        obj.AddColumn("Importformat",           0,      false,   30,    false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Spalte",                 1,      false,   0,     false,   true,    false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        obj.AddColumn("Feldname",               2,      false,   30,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        obj.AddColumn("Bezeichnung",            3,      false,   30,    true,    false,   false,   false,   false,   false,   false,   false,    typeof (System.String));
	        // Pflichtfeld is Int16 and passes false as the fifth argument, following the pattern
	        // of IstStandard and the other flag-like Int16 columns.
	        obj.AddColumn("Pflichtfeld",            4,      false,   0,     false,   false,   false,   false,   false,   false,   false,   false,    typeof (System.Int16));
	        // Timestamp is at ordinal 5, the last column, as in every other table.
	        obj.AddColumn("Timestamp",              5,      true,    0,     false,   false,   false,   true,    false,   false,   false,   false,    typeof (System.Byte[]));
			return obj;
        }
    }
}
