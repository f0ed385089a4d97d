/*
 * Builds in-memory schema descriptions for a set of database tables, with one public static method
 * per table. Each method creates a new TableInfo for the table name, registers that table's
 * columns through AddColumn in ascending ordinal order starting at 0, and returns the result as
 * ITableInfo. The methods share no state and do not call each other, so they can run in any order
 * and each call yields a separate object. Every table here ends with a Timestamp column of type
 * byte array, and that column gets the same flag pattern in each method.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region Using Directives

	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Schema;

	#endregion

	/// <summary>
	/// This class provides access to the table informations of all tables in the data base table group 'KHKMAIN'.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		///<summary>
		/// Access to the schema information of table 'KHKWebshopKatalogArtikel'
		///</summary>
		public static ITableInfo GetInfoWebshopKatalogArtikel()
		{
			// Each AddColumn call passes the column name, its ordinal, a flag, an integer, nine
			// more flags and the CLR type. The integer is nonzero only for string columns, such as
			// 31 for Artikelnummer and 36 for WSGuid. It is 0 for numeric, date and byte-array
			// columns, and also for the string columns whose last flag is set (Beschreibung, Memo,
			// Methode, Verwendungszweck).
			ITableInfo info = new TableInfo("KHKWebshopKatalogArtikel", true, true);
			// The sixth argument is true for the first four columns of this table and false for
			// WSIstGeerbt and Timestamp. Across the file it is never true on a column whose fifth
			// argument is also true.
			info.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
			// The tenth argument is true here. In every method of this file, it is true for each
			// Mandant column and for no other column.
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("AuspraegungID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("WSGuid", 3, false, 36, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WSIstGeerbt", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// Timestamp is the only kind of column here with the eighth argument set. Its third
			// argument is also true, which it shares only with the single columns that
			// additionally have the eleventh argument set (ProtokollID, MeldungID and the two ID
			// columns). Its ordinal is always the last one in its table, so inserting a column
			// before it means renumbering it.
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopKategorien'
		///</summary>
		public static ITableInfo GetInfoWebshopKategorien()
		{
			// Only WSGuid and Mandant carry the sixth argument in this table. The remaining
			// columns, including the Int32 Ebene and Position values, have it cleared.
			ITableInfo info = new TableInfo("KHKWebshopKategorien", true, true);
			info.AddColumn("WSGuid", 0, false, 36, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Bezeichnung", 2, false, 255, false, false, false, false, false, false, false, false, typeof(System.String));
			// WSGuidParent has the same string length of 36 as WSGuid, so any WSGuid value fits
			// into it. Unlike WSGuid, it has the fifth argument set instead of the sixth.
			info.AddColumn("WSGuidParent", 3, false, 36, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Ebene", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Position", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("WSIstGeaendert", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopLaender'
		///</summary>
		public static ITableInfo GetInfoWebshopLaender()
		{
			// This table has no Mandant column, so the tenth argument is false on all of its
			// columns. WSCountryID, an Int16, is the only column with the sixth argument set.
			ITableInfo info = new TableInfo("KHKWebshopLaender", true, true);
			info.AddColumn("WSCountryID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// Laendercode2 and Laendercode3 get lengths 2 and 3 respectively. Every string column
			// after WSCountryID has the fifth argument set, and the Int16 IstEU is the only
			// non-Timestamp column with all flags cleared.
			info.AddColumn("Laendercode2", 1, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Laendercode3", 2, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Land", 3, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("IstEU", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("LocaleID", 5, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Sprachcode2", 6, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Sprachcode3", 7, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Sprache", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopMengeneinheiten'
		///</summary>
		public static ITableInfo GetInfoWebshopMengeneinheiten()
		{
			// Like the country table, this one has no Mandant column. Its first column is the
			// string WSPath of length 50, the only column with the sixth argument set.
			ITableInfo info = new TableInfo("KHKWebshopMengeneinheiten", true, true);
			info.AddColumn("WSPath", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			// Abkuerzung (length 16) and Bezeichnung (length 50) both have the fifth argument set.
			// Timestamp then takes ordinal 3 to close the four-column sequence.
			info.AddColumn("Abkuerzung", 1, false, 16, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopPreislistenKundengruppen'
		///</summary>
		public static ITableInfo GetInfoWebshopPreislistenKundengruppen()
		{
			// PreislistenID, Kundengruppe and Mandant all have the sixth argument set. The
			// combination of an Int32, a length-10 string and the Int16 Mandant is therefore
			// registered together in that set.
			ITableInfo info = new TableInfo("KHKWebshopPreislistenKundengruppen", true, true);
			info.AddColumn("PreislistenID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Kundengruppe", 1, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopPreislistenRabatte'
		///</summary>
		public static ITableInfo GetInfoWebshopPreislistenRabatte()
		{
			// AbWert is a decimal column carrying the sixth argument alongside PreislistenID and
			// Mandant. It is the only decimal column in the file with that argument set.
			ITableInfo info = new TableInfo("KHKWebshopPreislistenRabatte", true, true);
			info.AddColumn("PreislistenID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("AbWert", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Absolutwert and Prozentualwert are both decimals with the fifth argument set.
			// Neither has the sixth argument set.
			info.AddColumn("Absolutwert", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Prozentualwert", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopProtokolle'
		///</summary>
		public static ITableInfo GetInfoWebshopProtokolle()
		{
			// ProtokollID is the first column with the third, sixth and eleventh arguments all
			// true. The same combination appears only on MeldungID and on the ID columns of the
			// assignment and workflow-condition tables.
			ITableInfo info = new TableInfo("KHKWebshopProtokolle", true, true);
			info.AddColumn("ProtokollID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Aktion", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Startmodus", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// ErstelltAm is a DateTime with every flag cleared. The same holds for Zeitpunkt in
			// the messages table.
			info.AddColumn("ErstelltAm", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Benutzer", 5, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Abgeschlossen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopProtokolleMeldungen'
		///</summary>
		public static ITableInfo GetInfoWebshopProtokolleMeldungen()
		{
			// MeldungID uses the same flag combination as ProtokollID in the protocol table. In
			// this table, ProtokollID is a plain Int32 with only the sixth argument set, next to
			// MeldungID and Mandant.
			ITableInfo info = new TableInfo("KHKWebshopProtokolleMeldungen", true, true);
			info.AddColumn("MeldungID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("ProtokollID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Meldungstyp", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// Beschreibung is a string registered with length 0 and the last flag before the type
			// set. That is the same pattern used for Memo, Methode and Verwendungszweck further
			// down.
			info.AddColumn("Beschreibung", 4, false, 0, false, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Zeitpunkt", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("BelID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Kto", 7, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// Artikelnummer (string of length 31) and AuspraegungID (Int32) here match the type
			// and length of the same-named columns in the catalogue-article table. Here they have
			// the fifth argument set rather than the sixth.
			info.AddColumn("Artikelnummer", 8, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("AuspraegungID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopSprachen'
		///</summary>
		public static ITableInfo GetInfoWebshopSprachen()
		{
			ITableInfo info = new TableInfo("KHKWebshopSprachen", true, true);
			// The ordinals in this table start at 0, like the other tables in this class.
			info.AddColumn("WSLanguageID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// Sprachcode2 and Sprachcode3 have the same lengths, 2 and 3, as in the country table.
			// Here their fifth argument is false, while it is true there.
			info.AddColumn("Sprachcode2", 1, false, 2, false, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Sprachcode3", 2, false, 3, false, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("NameDeutsch", 3, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("NameEnglisch", 4, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWebshopZuordnungen'
		///</summary>
		public static ITableInfo GetInfoWebshopZuordnungen()
		{
			// ID follows the ProtokollID flag combination. Grundlagentyp and Mandant complete the
			// set of three columns with the sixth argument set.
			ITableInfo info = new TableInfo("KHKWebshopZuordnungen", true, true);
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("Grundlagentyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("WSKey", 3, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// WSKey2 is an Int16 with every flag cleared. WSKey and OLKey, by contrast, are
			// strings of lengths 255 and 10 with the fifth argument set.
			info.AddColumn("WSKey2", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("OLKey", 5, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWiedervorlagen'
		///</summary>
		public static ITableInfo GetInfoWiedervorlagen()
		{
			// Index has the sixth and ninth arguments set. Tan in the payments table is the only
			// other column with the ninth argument true.
			ITableInfo info = new TableInfo("KHKWiedervorlagen", true, true);
			info.AddColumn("Index", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			info.AddColumn("Empfaenger", 1, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("EmpfaengerTyp", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// Mandant here has the fifth argument set and the sixth cleared. In most other tables
			// it is the other way round; it still keeps the tenth argument shared by every Mandant
			// column.
			info.AddColumn("Mandant", 3, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Status", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("DatumWiedervorlage", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Absender", 6, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("DatumAnlage", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Bezeichnung", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// Memo and Methode both use length 0 with the last flag set, the same as Beschreibung.
			info.AddColumn("Memo", 9, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Periodik", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Prioritaet", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("VomEmpfaengerAenderbar", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("ErledigtVon", 13, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("DatumErledigt", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Methode", 15, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWiedervorlagenVertreter'
		///</summary>
		public static ITableInfo GetInfoWiedervorlagenVertreter()
		{
			ITableInfo info = new TableInfo("KHKWiedervorlagenVertreter", true, true);
			// Deputeed (string of length 128), Mandant and Application (length 10) have the sixth
			// argument set. Deputy has the same length of 128 as Deputeed but with the sixth
			// argument cleared.
			info.AddColumn("Deputeed", 0, false, 128, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Application", 2, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Deputy", 3, false, 128, false, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("DeputyType", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("State", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWorkflowConditions'
		///</summary>
		public static ITableInfo GetInfoWorkflowConditions()
		{
			ITableInfo info = new TableInfo("KHKWorkflowConditions", true, true);
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			info.AddColumn("RuleID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Unlike the rules table, Mandant here has the sixth argument cleared. Only ID carries
			// it, while RuleID stays an Int32 with all flags off.
			info.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Type", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("CompareOperator", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("CompareValue", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKWorkflowRules'
		///</summary>
		public static ITableInfo GetInfoWorkflowRules()
		{
			ITableInfo info = new TableInfo("KHKWorkflowRules", true, true);
			// RuleID and Mandant both have the sixth argument set here. RuleID has the same Int32
			// type as the RuleID column in the conditions table.
			info.AddColumn("RuleID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("RuleType", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("UserName", 3, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("UserType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Belegart and Folgebelegart are strings of length 3 with the fifth argument set.
			info.AddColumn("Belegart", 5, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Folgebelegart", 6, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("UserNameWV", 7, false, 128, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("UserTypeWV", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Prioritaet", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Memo repeats the length-0, last-flag pattern used for the reminder table's Memo.
			info.AddColumn("Memo", 10, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		///<summary>
		/// Access to the schema information of table 'KHKZahlungen'
		///</summary>
		public static ITableInfo GetInfoZahlungen()
		{
			ITableInfo info = new TableInfo("KHKZahlungen", true, true);
			// Tan shares the sixth-and-ninth-argument combination with Index in the reminder
			// table. Together with Mandant, it is one of the only two columns in this table with
			// the sixth argument set.
			info.AddColumn("Tan", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			info.AddColumn("Auftragsart", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Land", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Adresse", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("SaKto", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KstRechnung", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("KstStelle", 8, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KstTraeger", 9, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Valuta", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Wkz", 11, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Zahlbetrag", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Verwendungszweck is a length-0 string with the last flag set. The following column,
			// Verwendungszweckvorlage, is an Int16 with all flags cleared.
			info.AddColumn("Verwendungszweck", 13, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Verwendungszweckvorlage", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Referenz", 15, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Transaktionsart", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Bankverbindung", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Wiederholung", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Wiederholungstag", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Laufzeit", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("LetzteValuta", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Stapel", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Fehler", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Schecknummer and SchecknummerTmp are registered as decimal, not as string or
			// integer, and both have the fifth argument set.
			info.AddColumn("Schecknummer", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SchecknummerTmp", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Gesperrt", 26, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Verarbeitet", 27, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Gebucht", 28, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Tag", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("SepaMandatId", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Vorschlag", 31, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Hausbank", 32, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("MandatsNummer", 33, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// With 35 columns, the ordinals run from 0 to 34 without gaps. Inserting a column
			// anywhere above this line means renumbering every following ordinal, including this
			// Timestamp.
			info.AddColumn("Timestamp", 34, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
	}
}
