/*
 * Builds schema descriptions for a run of USys tables, with one static method per table, each
 * returning a new ITableInfo. Every method follows the same steps: it constructs a TableInfo from
 * the table name and two true arguments, calls AddColumn once per column with ordinals counting up
 * from 0, and returns the result. The methods share no state and can be called in any order. Each
 * call creates a fresh object, so a change a caller makes to one result does not reach later
 * calls. Every table ends with a byte[] Timestamp column whose third and eighth arguments are its
 * only true flags.
 */
using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Describes USysDMSDocumentType with 20 columns, ordinals 0 to 19. Only the first two,
		/// ErpId and ERPArchiveID, pass true as the sixth argument. Each later table also sets this
		/// flag on a leading run of columns.
		/// </summary>
		public static ITableInfo GetInfoUSysDMSDocumentType()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDMSDocumentType", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ErpId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// ERPArchiveID is written with capital ERP here, while USysDMSDocumentTypeIndexes
			// declares ErpArchiveID. Each name is passed exactly as written in its own call.
			schema.AddColumn("ERPArchiveID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("DmsId", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Name", 3, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("RegistrationName", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Description", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// IndexRecordSource and the next column pass 0 as the fourth argument and true as the
			// twelfth. Across this file the twelfth argument is true only on string columns with 0
			// as the fourth argument, and on USysReportDefinitions.Data with int.MaxValue.
			schema.AddColumn("IndexRecordSource", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("IndexRecordSourceParameters", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("IndexRecordSourceOrder", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ErpCaption", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("VersioningIndexDmsID", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// Between RegistrationName and ArchivingMode, VersioningMode is the only column that
			// passes false as the fifth argument.
			schema.AddColumn("VersioningMode", 11, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("BackgroundImagePath1", 12, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("BackgroundImagePath2", 13, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("BackgroundImagePath3", 14, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("BackgroundImageUseSetting", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("VisibilityMode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("UsesDocumentTypeIndexes", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("ArchivingMode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Timestamp takes ordinal 19, one past the last data column. Every table in this file
			// keeps its ordinals consecutive, so adding a column before Timestamp also means
			// moving this number up.
			schema.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDMSDocumentTypeIndexes with 14 columns, ordinals 0 to 13. Three leading
		/// columns pass true as the sixth argument: ErpId, ErpArchiveID and DocumentTypeID.
		/// USysDMSDocumentType has only two such columns.
		/// </summary>
		public static ITableInfo GetInfoUSysDMSDocumentTypeIndexes()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDMSDocumentTypeIndexes", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ErpId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("ErpArchiveID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("DocumentTypeID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("DmsId", 3, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ErpName", 4, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ErpDataType", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			// IndexRecordSourceField follows the same pattern as IndexRecordSource in the previous
			// table: 0 as the fourth argument and true as the twelfth.
			schema.AddColumn("IndexRecordSourceField", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("IndexRecordSourceFieldAlias", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("IndexRecordSourceFieldTable", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ErpCaption", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ErpSearchInformation", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// VisibilityMode passes false as the fifth argument here, while the column of the same
			// name in USysDMSDocumentType passes true. Each table declares its columns
			// independently, so changing one leaves the other as it is.
			schema.AddColumn("VisibilityMode", 11, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("Position", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes UsysDMSDocumentTypeMapping with five columns. ArchiveConfigurationID and
		/// ErpDocumentType pass true as the sixth argument. MappedDocumentType and
		/// UseIndexRecordSource pass true as the fifth.
		/// </summary>
		public static ITableInfo GetInfoUsysDMSDocumentTypeMapping()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("UsysDMSDocumentTypeMapping", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ArchiveConfigurationID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("ErpDocumentType", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("MappedDocumentType", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("UseIndexRecordSource", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDMSUser with four columns. It has the same leading pair shape as the
		/// mapping table: ArchiveConfigurationID plus a 255-sized string with the sixth argument
		/// true, followed by one data column with the fifth argument true.
		/// </summary>
		public static ITableInfo GetInfoUSysDMSUser()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDMSUser", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ArchiveConfigurationID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("ErpUserName", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("DmsUserName", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDoubletsFields with three columns. Source and Destination both pass 100 as
		/// the fourth argument. Source alone has the sixth argument true, and Destination alone has
		/// the fifth argument true.
		/// </summary>
		public static ITableInfo GetInfoUSysDoubletsFields()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDoubletsFields", true, true);
			
			// Add columns schema instances
			schema.AddColumn("Source", 0, false, 100, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Destination", 1, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDoubletsNegativeList. Its ID column is typed short rather than int, unlike
		/// the int ID columns of USysFunctionHistory and USysSearch.
		/// </summary>
		public static ITableInfo GetInfoUSysDoubletsNegativeList()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDoubletsNegativeList", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("String", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDoubletsNumbers. It is the smallest table here: one short column, n, then
		/// Timestamp at ordinal 1.
		/// </summary>
		public static ITableInfo GetInfoUSysDoubletsNumbers()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDoubletsNumbers", true, true);
			
			// Add columns schema instances
			schema.AddColumn("n", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 1, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDoubletsRules with nine columns, all typed short except Timestamp.
		/// DoubletRule alone passes true as the sixth argument. The seven columns from PLZ to
		/// Ansprechpartner pass false for every flag.
		/// </summary>
		public static ITableInfo GetInfoUSysDoubletsRules()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDoubletsRules", true, true);
			
			// Add columns schema instances
			schema.AddColumn("DoubletRule", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("PLZ", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Vorwahl", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Hausnummer", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Name", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Ort", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Strasse", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Ansprechpartner", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysDoubletsRulesFuzzy with eight columns. Unlike USysDoubletsRules, the six
		/// short columns after FuzzyRule pass true as the fifth argument.
		/// </summary>
		public static ITableInfo GetInfoUSysDoubletsRulesFuzzy()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysDoubletsRulesFuzzy", true, true);
			
			// Add columns schema instances
			schema.AddColumn("FuzzyRule", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("DoubletRule_From", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("DoubletRule_To", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Name", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Strasse", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Ansprechpartner", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Ort", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysFunctionHistory with nine columns. Its ID is the only column apart from
		/// the Timestamp columns that passes true as the third argument. It is also the only column
		/// in the file that passes true as the eleventh argument.
		/// </summary>
		public static ITableInfo GetInfoUSysFunctionHistory()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysFunctionHistory", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			schema.AddColumn("UserName", 1, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			// Mandant here passes true as the tenth argument. Five columns in this file do so, and
			// every one of them is named Mandant and typed short. This one differs from the other
			// four in leaving the sixth argument false.
			schema.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
			schema.AddColumn("App", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Origin", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("Caption", 5, false, 70, true, false, false, false, false, false, false, false, typeof(string));
			// Expression and Details both use the 0-and-twelfth-flag pattern described for
			// IndexRecordSource.
			schema.AddColumn("Expression", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("Details", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysPreferences with seven columns. The first five, UserName through Property,
		/// all pass true as the sixth argument. Here Token and Resource pass 50 as the fourth
		/// argument, while USysRecentLists passes 255 for its columns of the same names.
		/// </summary>
		public static ITableInfo GetInfoUSysPreferences()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysPreferences", true, true);
			
			// Add columns schema instances
			schema.AddColumn("UserName", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("App", 1, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Token", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Resource", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Property", 4, false, 160, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Value", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysPrinters with 16 columns, ordinals 0 to 15. Four leading columns pass true
		/// as the sixth argument: Bericht, Mandant, UserName and ComputerName. The remaining data
		/// columns pass true as the fifth argument, except Kopien.
		/// </summary>
		public static ITableInfo GetInfoUSysPrinters()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysPrinters", true, true);
			
			// Add columns schema instances
			schema.AddColumn("Bericht", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			schema.AddColumn("UserName", 2, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ComputerName", 3, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Drucker", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Drucker2", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Drucker3", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Papierschacht1", 7, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Papierschacht2", 8, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Papierschacht3", 9, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			// The four Rand columns are the only decimal columns in this file. Like every numeric
			// column here, they pass 0 as the fourth argument.
			schema.AddColumn("RandLinks", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			schema.AddColumn("RandRechts", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			schema.AddColumn("RandOben", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			schema.AddColumn("RandUnten", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Kopien passes false as the fifth argument, unlike the printer, tray and margin
			// columns before it.
			schema.AddColumn("Kopien", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysRecentLists with eight columns. Its six leading columns, Mandant through
		/// Name, all pass true as the sixth argument, the longest such run in this file.
		/// </summary>
		public static ITableInfo GetInfoUSysRecentLists()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysRecentLists", true, true);
			
			// Add columns schema instances
			schema.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			schema.AddColumn("UserName", 1, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("App", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Token", 3, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Resource", 4, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Name", 5, false, 160, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Value", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysReportDefinitions with five columns. Mandant and KeyValue pass true as the
		/// sixth argument.
		/// </summary>
		public static ITableInfo GetInfoUSysReportDefinitions()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysReportDefinitions", true, true);
			
			// Add columns schema instances
			schema.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			schema.AddColumn("KeyValue", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Options", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// Data is the only column that passes int.MaxValue as the fourth argument. The
			// Timestamp columns are also typed byte[], but they pass 0 there and false as the
			// twelfth argument.
			schema.AddColumn("Data", 3, false, int.MaxValue, true, false, false, false, false, false, false, true, typeof(byte[]));
			schema.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysSearch with seven columns. Its int ID passes true as the sixth argument
		/// and false as the third, while the ID of USysFunctionHistory passes true for both.
		/// </summary>
		public static ITableInfo GetInfoUSysSearch()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysSearch", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// This Mandant is the only one that passes true as the fifth argument. It keeps true
			// as the tenth, like every Mandant column.
			schema.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			schema.AddColumn("UserName", 2, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Class", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Filter", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Criteria", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			schema.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysSecurityClients with five columns. ClientNr, UserType and UserName pass
		/// true as the sixth argument, and Rights passes true as the fifth.
		/// </summary>
		public static ITableInfo GetInfoUSysSecurityClients()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysSecurityClients", true, true);
			
			// Add columns schema instances
			schema.AddColumn("ClientNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("UserType", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("UserName", 2, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Rights", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysSecurityFormGroupNames with four columns. GroupID alone passes true as the
		/// sixth argument. GroupName and Description each pass 100 as the fourth argument.
		/// </summary>
		public static ITableInfo GetInfoUSysSecurityFormGroupNames()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysSecurityFormGroupNames", true, true);
			
			// Add columns schema instances
			schema.AddColumn("GroupID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("GroupName", 1, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Description", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysSecurityFormGroups with four columns. GroupID, FormName and ControlKey all
		/// pass true as the sixth argument. FormName and ControlKey pass 255 here, as they do in
		/// USysSecurityFormOptions.
		/// </summary>
		public static ITableInfo GetInfoUSysSecurityFormGroups()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysSecurityFormGroups", true, true);
			
			// Add columns schema instances
			schema.AddColumn("GroupID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			schema.AddColumn("FormName", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ControlKey", 2, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return schema;
		}		

		/// <summary>
		/// Describes USysSecurityFormOptions with seven columns. FormName and ControlKey pass true
		/// as the sixth argument. Of the three short columns, only RightsMask passes true as the
		/// fifth argument, while Ignore and Checked pass false.
		/// </summary>
		public static ITableInfo GetInfoUSysSecurityFormOptions()
		{
			// Create table schema instance
			ITableInfo schema = new TableInfo("USysSecurityFormOptions", true, true);
			
			// Add columns schema instances
			schema.AddColumn("FormName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("ControlKey", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("Description", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			schema.AddColumn("RightsMask", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Ignore", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Checked", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			schema.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			// The schema is returned once Timestamp, the last column, has been added. Like every
			// method here, this one builds a fresh instance on each call.
			return schema;
		}		

	}
}
