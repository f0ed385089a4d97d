/*
 * Builds table metadata for eleven entities, one static method per entity, and returns each result
 * through the ITableInfo contract. Every method follows the same three steps. It constructs a new
 * TableInfo with the table name, which is the entity name prefixed by "KHK", and two true
 * arguments. It then adds one column per AddColumn call, in ordinal order. Finally it returns the
 * object. The methods share no state and each call allocates a fresh TableInfo, so callers never
 * see each other's changes. Column calls pass the name, ordinal, a leading flag, a length, eight
 * further flags and the CLR type.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// 	Provides the structure information for the database tables that are mapped to the entities defined in assemby schema 'Main'.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		#region Methods.
		
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VStVerguetungA.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVStVerguetungA()
		{
			// The table name is the entity name with a "KHK" prefix, and the two true arguments
			// are the same in every method here. A table name that does not follow this prefix
			// would break the otherwise uniform mapping between method name and table.
			var r_TableInfo = new TableInfo("KHKVStVerguetungA",true, true);
			// Ordinals count from zero in call order and are consecutive in every table. Inserting
			// a column therefore means renumbering every later call to keep the sequence unbroken.
			// Here the flags after the length are true in positions two and five. Position five is
			// set in only three columns in this file: PaketNr here, Protokollnummer in VWProtokoll
			// and WdhVertragsNummer in WdhVertrag, each the first column of its table.
			r_TableInfo.AddColumn("PaketNr",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)true,(bool)false, (bool)false, (bool)false, typeof(int));
    		// Every Mandant column in this file sets the second and sixth flags after the length,
    		// and no other column sets the sixth. This column always has type short. Adding a
    		// table with a Mandant column would keep that pattern only if both flags are set the
    		// same way.
    		r_TableInfo.AddColumn("Mandant",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// From here the columns set only the first flag after the length. That combination is
    		// used by most data columns in this file. Columns that set the second flag instead
    		// always have the first flag false, as PaketNr and Mandant above show.
    		r_TableInfo.AddColumn("Typ",2,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Jahr",3,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Meldezeitraum",4,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Land",5,(bool)false, (int)2,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// All flags are false here, the combination that some non-leading columns use in place
    		// of setting the first flag. Other examples are the Frage columns below and
    		// Generierungsdatum in VWProtokoll.
    		r_TableInfo.AddColumn("Vertreter",6,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Kundeninfo",7,(bool)false, (int)50,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("GesamtBmgKauf",8,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("GesamtKauf",9,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("GesamtBmgImport",10,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("GesamtImport",11,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Status",12,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Sprache",13,(bool)false, (int)2,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Abschluss",14,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Hausbank",15,(bool)false, (int)10,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// The five Frage columns repeat the all-false pattern of Vertreter with type short and
    		// length 0. They take consecutive ordinals 16 to 20, so the Timestamp column that
    		// follows must take ordinal 21.
    		r_TableInfo.AddColumn("Frage1A",16,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Frage1B",17,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Frage1C",18,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Frage2A",19,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Frage2B",20,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		// Every table in this file ends with a Timestamp column of type byte[]. It is the only
    		// column that sets the leading flag and the fourth flag after the length. Its ordinal
    		// is the highest in the table; here it is 21, one more than Frage2B.
    		r_TableInfo.AddColumn("Timestamp",21,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			// The fully populated object is returned as ITableInfo, so callers see only that
			// contract. Since it is a new instance per call, adding columns to it afterwards does
			// not affect later calls.
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VStVerguetungOpA.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVStVerguetungOpA()
		{
			// Same construction as the other tables; the name is "KHKVStVerguetungOpA", the entity
			// name prefixed by "KHK".
			var r_TableInfo = new TableInfo("KHKVStVerguetungOpA",true, true);
			// SeqNr, PaketNr and Mandant set the second flag after the length in ordinals 0 to 2.
			// Unlike PaketNr in VStVerguetungA, PaketNr here does not set the fifth flag.
			r_TableInfo.AddColumn("SeqNr",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("PaketNr",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// String columns carry a positive length, here 20 for KtoKo and OpNr. Numeric and date
    		// columns pass 0, so the length argument only carries a value for strings, apart from
    		// the WS text columns in WebshopArtikeltexte.
    		r_TableInfo.AddColumn("KtoKo",3,(bool)false, (int)20,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("OpNr",4,(bool)false, (int)20,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Meldezeitraum",5,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Sachverhalt",6,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Umsatz",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("Status",8,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		// Closing Timestamp column at ordinal 9, following Status at 8, with the same flags as
    		// every other Timestamp in this file.
    		r_TableInfo.AddColumn("Timestamp",9,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			// Returns the ten-column description, with ordinals 0 to 9.
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VWProtokoll.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVWProtokoll()
		{
			// Builds the metadata for "KHKVWProtokoll"; the three VWProtokoll tables that follow
			// share its Protokollnummer and Mandant columns.
			var r_TableInfo = new TableInfo("KHKVWProtokoll",true, true);
			// Protokollnummer sets the fifth flag after the length only in this table. In
			// VWProtokollDetail, VWProtokollKopf and VWProtokollPositionen the same column name
			// sets the second flag alone.
			r_TableInfo.AddColumn("Protokollnummer",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)true,(bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// Generierungsdatum and Kundenauswahloption use the all-false pattern, while
    		// bisFaelligkeit between them sets the first flag. Two DateTime columns in the same
    		// table therefore differ only in that flag.
    		r_TableInfo.AddColumn("Generierungsdatum",2,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("bisFaelligkeit",3,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("Kundenauswahloption",4,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		// The two description strings both have length 255, the largest fixed string length
    		// used in this file; Benutzer below uses 128.
    		r_TableInfo.AddColumn("Einschraenkungsbeschreibung",5,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("GenerierungslaufBeschreibung",6,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Periode",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Belegdatum",8,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("Belegkennzeichen",9,(bool)false, (int)3,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Benutzer",10,(bool)false, (int)128,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Belegart",11,(bool)false, (int)50,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// Timestamp closes the table at ordinal 12, after Belegart at 11.
    		r_TableInfo.AddColumn("Timestamp",12,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VWProtokollDetail.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVWProtokollDetail()
		{
			// Detail table for the VWProtokoll tables, keyed in its leading columns by
			// Protokollnummer, Mandant, ProtokollKopfPosNummer and ProtokollDetailPosNummer.
			var r_TableInfo = new TableInfo("KHKVWProtokollDetail",true, true);
			r_TableInfo.AddColumn("Protokollnummer",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// ProtokollKopfPosNummer and ProtokollDetailPosNummer extend the leading block to four
    		// columns that set the second flag after the length. The block takes ordinals 0 to 3
    		// before the data columns start at BelID.
    		r_TableInfo.AddColumn("ProtokollKopfPosNummer",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("ProtokollDetailPosNummer",3,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("BelID",4,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("WdhVertragsNummer",5,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Kto",6,(bool)false, (int)20,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Aussetzung",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Begruendung",8,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("OffeneAussetzungen",9,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("AltLetzteAusfuehrung",10,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("AltNaechstefaelligeAusfuehrung",11,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("NeuLetzteAusfuehrung",12,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("NeuNaechstefaelligeAusfuehrung",13,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("Wkz",14,(bool)false, (int)20,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("FehlerNummer",15,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("FehlerBeschreibung",16,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("SteuerGesamtbetrag",17,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("BruttoGesamtbetrag",18,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		// Timestamp sits at ordinal 19, after the two decimal totals at 17 and 18.
    		r_TableInfo.AddColumn("Timestamp",19,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VWProtokollKopf.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVWProtokollKopf()
		{
			// Builds the metadata for "KHKVWProtokollKopf". Its first three columns have the same
			// names, ordinals and flags as the first three columns of VWProtokollDetail.
			var r_TableInfo = new TableInfo("KHKVWProtokollKopf",true, true);
			r_TableInfo.AddColumn("Protokollnummer",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("ProtokollKopfPosNummer",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mustervertragsnummer",3,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("VKBeschreibung",4,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// VKMVName, VKAusfuehrungsIntervallTyp and VKAusfuehrungsintervall use the all-false
    		// pattern. The neighbouring VK columns set the first flag after the length.
    		r_TableInfo.AddColumn("VKMVName",5,(bool)false, (int)50,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("VKAusfuehrungsIntervallTyp",6,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("VKSteuerbetrag",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("VKAusfuehrungsintervall",8,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("VKWkz",9,(bool)false, (int)3,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("AnzahlBeruecksichtigterKunden",10,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("VKNettopreis",11,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("AnzahlFehlerhafterKunden",12,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("NettoGesamtbetrag",13,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("VKPreiskennzeichen",14,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("GenerierungslaufAbbruch",15,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Timestamp",16,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity VWProtokollPositionen.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoVWProtokollPositionen()
		{
			// Builds the metadata for "KHKVWProtokollPositionen". Its leading block puts
			// ProtokollBelPosNr first and Mandant fourth, unlike the other VWProtokoll tables
			// where Mandant is second.
			var r_TableInfo = new TableInfo("KHKVWProtokollPositionen",true, true);
			// Ordinals 0 to 3 set the second flag after the length. Moving Mandant out of this
			// block would also move the sixth-flag column.
			r_TableInfo.AddColumn("ProtokollBelPosNr",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Protokollnummer",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("ProtokollKopfPosNummer",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",3,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// Artikelnummer has length 31, the same as the Artikelnummer column in
    		// WebshopArtikeltexte.
    		r_TableInfo.AddColumn("Artikelnummer",4,(bool)false, (int)31,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Anzeigeposition",5,(bool)false, (int)20,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Bezeichnung1",6,(bool)false, (int)50,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Indexnummer",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Bezeichnung2",8,(bool)false, (int)50,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Einzelpreis",9,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		// EinzelpreisNks is a short stored next to the decimal Einzelpreis. Menge is also
    		// decimal, while Preiseinheit is int.
    		r_TableInfo.AddColumn("EinzelpreisNks",10,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Gesamtpreis",11,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("Menge",12,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("Mengeneinheit",13,(bool)false, (int)5,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Preiseinheit",14,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Timestamp",15,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity Waehrungen.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoWaehrungen()
		{
			// Builds the metadata for "KHKWaehrungen", the only table here with a single column in
			// its leading block and no Mandant column.
			var r_TableInfo = new TableInfo("KHKWaehrungen",true, true);
			// WKz is a string of length 3 and is the only column that sets the second flag after
			// the length in this table. WaehrungenKurse uses the same name, length and flags at
			// ordinal 0.
			r_TableInfo.AddColumn("WKz",0,(bool)false, (int)3,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Kurzbezeichnung",1,(bool)false, (int)3,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Bezeichnung",2,(bool)false, (int)40,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Bezug",3,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("BezugEUR",4,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Nks",5,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		// Rundung is decimal while Umrechnung below is double. Code reading these columns must
    		// use the matching CLR type.
    		r_TableInfo.AddColumn("Rundung",6,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(decimal));
    		r_TableInfo.AddColumn("Beitrittsdatum",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		// Umrechnung is the only double column in this table. The rate columns in
    		// WaehrungenKurse are double as well.
    		r_TableInfo.AddColumn("Umrechnung",8,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(double));
    		r_TableInfo.AddColumn("Timestamp",9,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity WaehrungenKurse.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoWaehrungenKurse()
		{
			// Builds the metadata for "KHKWaehrungenKurse". The leading block is WKz, Periode and
			// Mandant, so Mandant sits at ordinal 2 here.
			var r_TableInfo = new TableInfo("KHKWaehrungenKurse",true, true);
			// Same definition as WKz in Waehrungen: string, length 3, second flag after the
			// length.
			r_TableInfo.AddColumn("WKz",0,(bool)false, (int)3,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Periode",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// Kurs, Mittelkurs and Briefkurs are all double with the first flag after the length
    		// set, followed by Timestamp at ordinal 6.
    		r_TableInfo.AddColumn("Kurs",3,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(double));
    		r_TableInfo.AddColumn("Mittelkurs",4,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(double));
    		r_TableInfo.AddColumn("Briefkurs",5,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(double));
    		r_TableInfo.AddColumn("Timestamp",6,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity WdhVertrag.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoWdhVertrag()
		{
			// Builds the metadata for "KHKWdhVertrag", whose WdhVertragsNummer also appears as a
			// data column in VWProtokollDetail.
			var r_TableInfo = new TableInfo("KHKWdhVertrag",true, true);
			// WdhVertragsNummer sets the second and fifth flags after the length. This matches
			// PaketNr in VStVerguetungA and Protokollnummer in VWProtokoll, and only those three
			// columns set the fifth flag.
			r_TableInfo.AddColumn("WdhVertragsNummer",0,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)true,(bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		// Mustervertragsnummer, Kto, Vertragsbeginn, NaechsteFaelligeAusfuehrung,
    		// Generierungsstop, ErfassungBenutzer and ErfassungDatum use the all-false pattern.
    		// Their counterparts Vertragsende, LetzteAusfuehrung and LetzteAenderungBenutzer set
    		// the first flag.
    		r_TableInfo.AddColumn("Mustervertragsnummer",2,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Kto",3,(bool)false, (int)20,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Vertragsbeginn",4,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("AbonnentenNummer",5,(bool)false, (int)50,(bool)true, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Vertragsende",6,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("LetzteAusfuehrung",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("NaechsteFaelligeAusfuehrung",8,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("Generierungsstop",9,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("GenerierungsstopBeschreibung",10,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// ErfassungBenutzer and LetzteAenderungBenutzer both have length 128 but differ in the
    		// first flag after the length. Likewise ErfassungDatum and LetzteAenderungDatum differ
    		// in that flag.
    		r_TableInfo.AddColumn("ErfassungBenutzer",11,(bool)false, (int)128,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("ErfassungDatum",12,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("LetzteAenderungBenutzer",13,(bool)false, (int)128,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("LetzteAenderungDatum",14,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(DateTime));
    		r_TableInfo.AddColumn("Timestamp",15,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity WebshopArtikeltexte.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoWebshopArtikeltexte()
		{
			var r_TableInfo = new TableInfo("KHKWebshopArtikeltexte",true, true);
			// Builds the leading block for WebshopArtikeltexte: Artikelnummer, AuspraegungID,
			// Sprache and Mandant at ordinals 0 to 3. Artikelnummer has length 31, as in
			// VWProtokollPositionen.
			r_TableInfo.AddColumn("Artikelnummer",0,(bool)false, (int)31,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("AuspraegungID",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		// Sprache here has length 10, while the Sprache column of VStVerguetungA uses length
    		// 2.
    		r_TableInfo.AddColumn("Sprache",2,(bool)false, (int)10,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("Mandant",3,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("WSIstGeaendert",4,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("WSProduktname",5,(bool)false, (int)110,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// The seven WS text columns from ordinal 6 to 12 are strings with length 0. They set
    		// the eighth flag after the length, which no other column in this file sets. They are
    		// the only string columns here that pass 0 as length.
    		r_TableInfo.AddColumn("WSKurzbeschreibung",6,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSKurzbeschreibungHTML",7,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSLangbeschreibung",8,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSLangbeschreibungHTML",9,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSSchluesselwoerter",10,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSNichtKaeuflichHinweis",11,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		r_TableInfo.AddColumn("WSNichtKaeuflichHinweisHTML",12,(bool)false, (int)0,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)true, typeof(string));
    		// Timestamp follows the last WS text column at ordinal 13.
    		r_TableInfo.AddColumn("Timestamp",13,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			return r_TableInfo;
		}
		/// <summary>
		/// Gets the ITableInfo contract that provides meta information on the database table for entity WebshopGrundlagen.
		/// </summary>
		/// <returns>ITableInfo contract providing the meta data information.</returns>
		public static ITableInfo GetInfoWebshopGrundlagen()
		{
			// Builds the metadata for "KHKWebshopGrundlagen". Its leading block mixes a string, a
			// short and an int before Mandant.
			var r_TableInfo = new TableInfo("KHKWebshopGrundlagen",true, true);
			// WSKey is a string of length 255 at ordinal 0. WSKey2 is a short and Grundlagentyp an
			// int, both also in the leading block; with Mandant they form ordinals 0 to 3.
			r_TableInfo.AddColumn("WSKey",0,(bool)false, (int)255,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		r_TableInfo.AddColumn("WSKey2",1,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("Grundlagentyp",2,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(int));
    		r_TableInfo.AddColumn("Mandant",3,(bool)false, (int)0,(bool)false, (bool)true,(bool)false, (bool)false, (bool)false, (bool)true,(bool)false, (bool)false, typeof(short));
    		r_TableInfo.AddColumn("WSBezeichnung",4,(bool)false, (int)255,(bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(string));
    		// WSExtern uses the all-false pattern, unlike WSBezeichnung before it, which sets the
    		// first flag after the length.
    		r_TableInfo.AddColumn("WSExtern",5,(bool)false, (int)0,(bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, (bool)false, typeof(short));
    		// Timestamp closes this table at ordinal 6 with the same flags as every other table in
    		// this file.
    		r_TableInfo.AddColumn("Timestamp",6,(bool)true,  (int)0,(bool)false, (bool)false, (bool)false, (bool)true,  (bool)false, (bool)false, (bool)false, (bool)false, typeof(byte[]));
			
			// Returns the seven-column description; like the other methods it builds a new object
			// on every call.
			return r_TableInfo;
		}
		#endregion Methods.
	}
}
