/*
 * Describes the column layouts of fifteen USys tables as static factory methods on the partial
 * MainEntityTableInfo class. Each method creates a new TableInfo from the table name and two true
 * flags, adds its columns in order through the ITableInfo interface, and returns that interface.
 * Every column call passes a name, a zero-based position, a boolean, a second integer, eight more
 * booleans and a CLR type. Every table ends with a byte-array Timestamp column whose arguments are
 * identical apart from its position. The methods share no state and need no call order, and each
 * call builds a separate object.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Schema;
    using System;
    
    
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
    {
        /// <summary>
        /// Builds ten columns at positions 0 to 9. The first four carry true in the sixth argument
        /// and false in the fifth, while the five string columns after them reverse that split.
        /// </summary>
        public static ITableInfo GetInfoUSysBICorrelation()
        {
            // A new TableInfo is made on every call, so adding to the returned object never
            // changes what a later call returns.
            TableInfo resultInstance = new TableInfo("USysBICorrelation", true, true);
            // Columns are added through the ITableInfo view of this same instance, and that view
            // is what the method returns.
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("CubeID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // OLClass, Field and XMLMusterDimension continue the run that CubeID starts. The
            // second integers 20, 50 and 24 match those of the same-named columns in
            // GetInfoUSysBICubeClassField.
            resultAsInterface.AddColumn("OLClass", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Field", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("XMLMusterDimension", 3, false, 24, false, true, false, false, false, false, false, false, typeof(string));
            // From DMDimTableName to DimensionNameAlias every column is a string with true in the
            // fifth argument and false in the sixth. The second integer is 128, 128, 128, 50 and
            // 24 in turn.
            resultAsInterface.AddColumn("DMDimTableName", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("DMGruppenTableName", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("SQLTableName", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("XMLExampleDimensionFile", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("DimensionNameAlias", 8, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp is the only column here with true in the third and eighth arguments, and
            // its second integer is 0. The same call closes every method in this class, with only
            // the position changed.
            resultAsInterface.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Repeats the four leading column definitions of GetInfoUSysBICorrelation argument for
        /// argument, then adds one Int16 column before Timestamp. Editing those shared columns in
        /// one method leaves the other method unchanged.
        /// </summary>
        public static ITableInfo GetInfoUSysBICubeClassField()
        {
            TableInfo resultInstance = new TableInfo("USysBICubeClassField", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("CubeID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            resultAsInterface.AddColumn("OLClass", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Field", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("XMLMusterDimension", 3, false, 24, false, true, false, false, false, false, false, false, typeof(string));
            // Selected is Int16 with 0 as the second integer and false in both the fifth and sixth
            // arguments, unlike the four columns before it.
            resultAsInterface.AddColumn("Selected", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds three columns: a string Table with 80 as the second integer, an Int16 Revision,
        /// and Timestamp at position 2.
        /// </summary>
        public static ITableInfo GetInfoUSysCatalog()
        {
            TableInfo resultInstance = new TableInfo("USysCatalog", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Table", 0, false, 80, false, true, false, false, false, false, false, false, typeof(string));
            // Revision has true in the fifth argument and false in the sixth, the reverse of Table
            // above. Leading and trailing columns in the other tables show the same split.
            resultAsInterface.AddColumn("Revision", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// This is the widest table in the class, with 26 columns at positions 0 to 25. Positions
        /// run in call order, so a column inserted mid-list moves the position of every column
        /// after it, Timestamp included.
        /// </summary>
        public static ITableInfo GetInfoUSysClassFields()
        {
            TableInfo resultInstance = new TableInfo("USysClassFields", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Class and Field are the two leading columns with true in the sixth argument. Class
            // uses 20, as the Class column does in the other USysClass tables except
            // USysClassHistory.
            resultAsInterface.AddColumn("Field", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Description", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Type and Size are numeric columns with true in the fifth argument. The Int16
            // flags-style columns that follow have false there.
            resultAsInterface.AddColumn("Type", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Size", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            // MultiLine, Locked, Readonly and Nullable are all Int16 with false in the fifth and
            // sixth arguments. The column named Nullable is itself described with false in the
            // fifth argument.
            resultAsInterface.AddColumn("MultiLine", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Locked", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Readonly", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Nullable", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("DefaultValue", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // The ComboBox columns mix patterns. ComboBoxMode and ComboBoxSource have true in the
            // fifth argument, while ComboBoxLimitToList has false there, like the Int16 columns
            // above.
            resultAsInterface.AddColumn("ComboBoxMode", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("ComboBoxSource", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("ComboBoxLimitToList", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // The six Layout columns from LayoutTab to LayoutHeightField share one shape: Int16,
            // second integer 0, and true in the fifth argument.
            resultAsInterface.AddColumn("LayoutTab", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutLeft", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutTop", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutWidthLabel", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutWidthField", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutHeightField", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // WSIstAktiv, WSIstSichtbar and WSIstGeaendert are Int16 with false in the fifth
            // argument, the same shape as MultiLine and Locked.
            resultAsInterface.AddColumn("WSIstAktiv", 19, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("WSIstSichtbar", 20, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("WSIstGeaendert", 21, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("WSGuidField", 22, false, 36, true, false, false, false, false, false, false, false, typeof(string));
            // WSGuidComboboxSource is a string with 0 as the second integer and true in the last
            // boolean. Value in USysDialogConfigVariantItems and FailureDescription in
            // USysDMSDocumentFailure share that combination.
            resultAsInterface.AddColumn("WSGuidComboboxSource", 23, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            resultAsInterface.AddColumn("WSValuePath", 24, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp sits at position 25, right after WSValuePath, so it stays last.
            resultAsInterface.AddColumn("Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds five columns, led by a string Class and an Int32 ID, both with true in the sixth
        /// argument.
        /// </summary>
        public static ITableInfo GetInfoUSysClassFieldsTabs()
        {
            TableInfo resultInstance = new TableInfo("USysClassFieldsTabs", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // Description here uses 20 as the second integer, where Description in USysClassFields
            // and USysClassLayoutControlGroups uses 50.
            resultAsInterface.AddColumn("Description", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Pos", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds five columns. All four non-Timestamp columns carry true in the sixth argument, so
        /// no column here has the trailing pattern with true in the fifth.
        /// </summary>
        public static ITableInfo GetInfoUSysClassHistory()
        {
            TableInfo resultInstance = new TableInfo("USysClassHistory", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("UserName", 1, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            // Class and Key use 50 as the second integer. The Class columns of the other USysClass
            // tables use 20.
            resultAsInterface.AddColumn("Class", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Key", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds eight columns led by Class and GroupName, with positions 0 to 7.
        /// </summary>
        public static ITableInfo GetInfoUSysClassLayoutControlGroups()
        {
            TableInfo resultInstance = new TableInfo("USysClassLayoutControlGroups", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // GroupName uses 50 as the second integer, the same as the GroupName column that
            // GetInfoUSysClassLayoutControls defines.
            resultAsInterface.AddColumn("GroupName", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Description", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // DefaultTab uses 64, the value that ControlName and PageName use in the neighbouring
            // layout tables.
            resultAsInterface.AddColumn("DefaultTab", 3, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("LayoutTab", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("GroupLeft", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("GroupTop", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds twelve columns. Only Class and ControlName carry true in the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoUSysClassLayoutControls()
        {
            TableInfo resultInstance = new TableInfo("USysClassLayoutControls", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("ControlName", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            // GroupName has false in both the fifth and sixth arguments. This sets it apart from
            // the two leading columns and from the columns after it, which have true in the fifth.
            resultAsInterface.AddColumn("GroupName", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("RoleInGroup", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            // AppearanceParams is the only string column here after GroupName, and it uses 100 as
            // the second integer.
            resultAsInterface.AddColumn("AppearanceParams", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            // DefaultWidth through LayoutHeight are six Int16 columns, all with 0 as the second
            // integer and true in the fifth argument.
            resultAsInterface.AddColumn("DefaultWidth", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("DefaultHeight", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutLeft", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutTop", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutWidth", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("LayoutHeight", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds seven columns led by Class and PageName. The Int16 and string columns that follow
        /// all carry true in the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoUSysClassLayoutTabs()
        {
            TableInfo resultInstance = new TableInfo("USysClassLayoutTabs", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // PageName uses 64 as the second integer, matching ControlName in
            // USysClassLayoutControls.
            resultAsInterface.AddColumn("PageName", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("DefaultIndex", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("UserIndex", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("PageDescription", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("UserPage", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds four columns. The leading column is a byte array rather than a string or number.
        /// </summary>
        public static ITableInfo GetInfoUSysContextInfo()
        {
            TableInfo resultInstance = new TableInfo("USysContextInfo", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("ContextInfo", 0, false, 128, false, true, false, false, false, false, false, true, typeof(byte[]));
            resultAsInterface.AddColumn("ApplicationUsername", 1, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            // UpdatedAt is a DateTime with false in the fifth argument. In
            // USysDMSArchiveConfiguration and USysDMSDocumentFailure, some DateTime columns have
            // true there.
            resultAsInterface.AddColumn("UpdatedAt", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            resultAsInterface.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds six columns led by TAN and Mandant. The two other USysDialogConfig methods repeat
        /// this same leading pair, with identical arguments.
        /// </summary>
        public static ITableInfo GetInfoUSysDialogConfig()
        {
            TableInfo resultInstance = new TableInfo("USysDialogConfig", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // typeof(short) and typeof(int) name the same System.Int16 and System.Int32 types
            // written out in full elsewhere in the class, so the keyword form changes nothing. TAN
            // carries true in the ninth argument, and Mandant in the tenth.
            resultAsInterface.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // UserName, App and PartName have false in both the fifth and sixth arguments. App
            // uses 10 as the second integer, and the other two use 128 and 255.
            resultAsInterface.AddColumn("UserName", 2, false, 128, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("App", 3, false, 10, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("PartName", 4, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds seven columns. After TAN and Mandant comes an int DialogConfigVariantsTAN, whose
        /// type matches the int TAN column of USysDialogConfigVariants.
        /// </summary>
        public static ITableInfo GetInfoUSysDialogConfigVariantItems()
        {
            TableInfo resultInstance = new TableInfo("USysDialogConfigVariantItems", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            resultAsInterface.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            resultAsInterface.AddColumn("DialogConfigVariantsTAN", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Resource and Property use 255 and 160 as the second integer, with false in the fifth
            // argument.
            resultAsInterface.AddColumn("Resource", 3, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("Property", 4, false, 160, false, false, false, false, false, false, false, false, typeof(string));
            // Value has 0 as the second integer, true in the fifth argument and true in the last
            // boolean. That is the same shape as WSGuidComboboxSource in USysClassFields.
            resultAsInterface.AddColumn("Value", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            resultAsInterface.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds eight columns. Its int DialogConfigTAN matches the type of the TAN column in
        /// USysDialogConfig.
        /// </summary>
        public static ITableInfo GetInfoUSysDialogConfigVariants()
        {
            TableInfo resultInstance = new TableInfo("USysDialogConfigVariants", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            resultAsInterface.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            resultAsInterface.AddColumn("DialogConfigTAN", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            resultAsInterface.AddColumn("Caption", 3, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            // IsDefault, ShowInTaskpane and IsUserDefault are Int16 with false in the fifth
            // argument, like the Int16 columns of USysClassFields that also have false there.
            resultAsInterface.AddColumn("IsDefault", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("ShowInTaskpane", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("IsUserDefault", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds fifteen columns at positions 0 to 14. Its int ID at position 0 is the only
        /// non-Timestamp column in the class with true in the third argument, and the only column
        /// at all with true in the eleventh.
        /// </summary>
        public static ITableInfo GetInfoUSysDMSArchiveConfiguration()
        {
            TableInfo resultInstance = new TableInfo("USysDMSArchiveConfiguration", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            resultAsInterface.AddColumn("ArchiveName", 1, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("ServerHost", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // ServerPort is declared as a string with 255 as the second integer, the same as
            // ServerHost and the path columns.
            resultAsInterface.AddColumn("ServerPort", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("DocumentInbox", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("DmsID", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // IsEnabled is Int16 with false in the fifth argument. Every other column between
            // ArchiveName and Timestamp has true there.
            resultAsInterface.AddColumn("IsEnabled", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            resultAsInterface.AddColumn("EnableConfigurationFromDate", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            resultAsInterface.AddColumn("BackgroundImagePath1", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("BackgroundImagePath2", 9, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("BackgroundImagePath3", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // BackgroundImageUseSetting and MetaDataVersion are plain int columns with true in the
            // fifth argument.
            resultAsInterface.AddColumn("BackgroundImageUseSetting", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            resultAsInterface.AddColumn("FailedDocumentPath", 12, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("MetaDataVersion", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            resultAsInterface.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
        
        /// <summary>
        /// Builds eight columns. Only the leading string BackupDocumentFile carries true in the
        /// sixth argument.
        /// </summary>
        public static ITableInfo GetInfoUSysDMSDocumentFailure()
        {
            TableInfo resultInstance = new TableInfo("USysDMSDocumentFailure", true, true);
            ITableInfo resultAsInterface = ((ITableInfo)(resultInstance));
            // add columns
            resultAsInterface.AddColumn("BackupDocumentFile", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("FailedDMSUser", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // FailedArchivingDate and ArchivingWorkstation have false in the fifth argument.
            // FailedDMSUser above and ArchivingDMSUser and ArchivingDate below have true there.
            resultAsInterface.AddColumn("FailedArchivingDate", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.DateTime));
            resultAsInterface.AddColumn("ArchivingWorkstation", 3, false, 255, false, false, false, false, false, false, false, false, typeof(string));
            // FailureDescription has 0 as the second integer and true in the last boolean, the
            // same combination as Value in USysDialogConfigVariantItems.
            resultAsInterface.AddColumn("FailureDescription", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            resultAsInterface.AddColumn("ArchivingDMSUser", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            resultAsInterface.AddColumn("ArchivingDate", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            // Timestamp closes the table at position 7, as in every other method of the class.
            resultAsInterface.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // return final result
            return resultAsInterface;
        }
    }
}
