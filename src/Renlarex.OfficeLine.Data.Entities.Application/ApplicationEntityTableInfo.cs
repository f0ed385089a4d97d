/*
 * Supplies column layouts for 25 application tables whose names start with USys, looked up either
 * by table name or by entity type. A static constructor fills a dictionary that maps each table
 * name, and the same name with Item appended, to a static builder method. GetTableInfo resolves
 * the key and invokes that builder. Each builder creates a new TableInfo and adds its columns one
 * call at a time, with ordinals counting up from zero and a Timestamp column of type byte[] last.
 * Nothing is written after type initialization, so every instance reads the same mapping.
 */
namespace Renlarex.OfficeLine.Data.Entities.Application {
    using Renlarex.OfficeLine.Data.Schema;
    using System;
    using System.Collections.Generic;
    
    
    /// <summary>
    /// Implements both provider interfaces through the same two GetTableInfo overloads. The class
    /// has no instance fields, so every lookup goes through the static mapping and gives the same
    /// result whichever instance is used, Instance or any other.
    /// </summary>
    public class ApplicationEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider {
        
        /// <summary>
        /// Assigned once in the static constructor and read by Instance. Nothing in this class
        /// assigns it again.
        /// </summary>
        private static ApplicationEntityTableInfo _instance;
        
        /// <summary>
        /// Uses the default string comparer, so lookups are exact and case-sensitive: "usysclass"
        /// or "USysClass " with a trailing space finds nothing. After the static constructor it
        /// holds 50 entries, two per builder, and no other code here adds or removes keys.
        /// </summary>
        private static Dictionary<string, GetInfoDelegate> _entityInfoMapping;
        
        /// <summary>
        /// Runs once per process, before the first use of any static member or the first instance
        /// is created. Dictionary.Add throws ArgumentException on a duplicate key. Here that
        /// escapes the static constructor as a TypeInitializationException and leaves the type
        /// unusable for the rest of the process, so every key added below must be unique across all
        /// 50 lines.
        /// </summary>
        static ApplicationEntityTableInfo() {
            // Creating the instance before the dictionary is filled causes no problem. The class
            // declares no constructor, so the implicit one runs and reads no static state.
            _instance = new ApplicationEntityTableInfo();
            // Created empty and filled by the 50 Add calls that follow.
            _entityInfoMapping = new Dictionary<string, GetInfoDelegate>();
            // Each table is registered under two keys, the bare table name and the name with Item
            // appended, and both point at the same builder. Here USysAddInDeinstallItem and
            // USysAddInDeinstall both resolve to GetInfoUSysAddInDeinstall, so a lookup with
            // either spelling returns the same layout. The pairs below all follow this
            // Item-then-bare order.
            _entityInfoMapping.Add("USysAddInDeinstallItem", new GetInfoDelegate(GetInfoUSysAddInDeinstall));
            _entityInfoMapping.Add("USysAddInDeinstall", new GetInfoDelegate(GetInfoUSysAddInDeinstall));
            _entityInfoMapping.Add("USysClassItem", new GetInfoDelegate(GetInfoUSysClass));
            _entityInfoMapping.Add("USysClass", new GetInfoDelegate(GetInfoUSysClass));
            _entityInfoMapping.Add("USysClassAdvancedSearchDomainsItem", new GetInfoDelegate(GetInfoUSysClassAdvancedSearchDomains));
            _entityInfoMapping.Add("USysClassAdvancedSearchDomains", new GetInfoDelegate(GetInfoUSysClassAdvancedSearchDomains));
            _entityInfoMapping.Add("USysClassAdvancedSearchFieldsItem", new GetInfoDelegate(GetInfoUSysClassAdvancedSearchFields));
            _entityInfoMapping.Add("USysClassAdvancedSearchFields", new GetInfoDelegate(GetInfoUSysClassAdvancedSearchFields));
            _entityInfoMapping.Add("USysClassFilterItem", new GetInfoDelegate(GetInfoUSysClassFilter));
            _entityInfoMapping.Add("USysClassFilter", new GetInfoDelegate(GetInfoUSysClassFilter));
            _entityInfoMapping.Add("USysClassIndexItem", new GetInfoDelegate(GetInfoUSysClassIndex));
            _entityInfoMapping.Add("USysClassIndex", new GetInfoDelegate(GetInfoUSysClassIndex));
            _entityInfoMapping.Add("USysClassMenuItem", new GetInfoDelegate(GetInfoUSysClassMenu));
            _entityInfoMapping.Add("USysClassMenu", new GetInfoDelegate(GetInfoUSysClassMenu));
            _entityInfoMapping.Add("USysClassTreeItem", new GetInfoDelegate(GetInfoUSysClassTree));
            _entityInfoMapping.Add("USysClassTree", new GetInfoDelegate(GetInfoUSysClassTree));
            _entityInfoMapping.Add("USysCommonMethodsItem", new GetInfoDelegate(GetInfoUSysCommonMethods));
            _entityInfoMapping.Add("USysCommonMethods", new GetInfoDelegate(GetInfoUSysCommonMethods));
            _entityInfoMapping.Add("USysExcelExportItem", new GetInfoDelegate(GetInfoUSysExcelExport));
            _entityInfoMapping.Add("USysExcelExport", new GetInfoDelegate(GetInfoUSysExcelExport));
            _entityInfoMapping.Add("USysMenuItem", new GetInfoDelegate(GetInfoUSysMenu));
            _entityInfoMapping.Add("USysMenu", new GetInfoDelegate(GetInfoUSysMenu));
            _entityInfoMapping.Add("USysMenuButtonsItem", new GetInfoDelegate(GetInfoUSysMenuButtons));
            _entityInfoMapping.Add("USysMenuButtons", new GetInfoDelegate(GetInfoUSysMenuButtons));
            _entityInfoMapping.Add("USysMessagesItem", new GetInfoDelegate(GetInfoUSysMessages));
            _entityInfoMapping.Add("USysMessages", new GetInfoDelegate(GetInfoUSysMessages));
            _entityInfoMapping.Add("USysNLSFormsItem", new GetInfoDelegate(GetInfoUSysNLSForms));
            _entityInfoMapping.Add("USysNLSForms", new GetInfoDelegate(GetInfoUSysNLSForms));
            _entityInfoMapping.Add("USysNLSMessagesItem", new GetInfoDelegate(GetInfoUSysNLSMessages));
            _entityInfoMapping.Add("USysNLSMessages", new GetInfoDelegate(GetInfoUSysNLSMessages));
            _entityInfoMapping.Add("USysNLSReportsItem", new GetInfoDelegate(GetInfoUSysNLSReports));
            _entityInfoMapping.Add("USysNLSReports", new GetInfoDelegate(GetInfoUSysNLSReports));
            _entityInfoMapping.Add("USysNLSStringsItem", new GetInfoDelegate(GetInfoUSysNLSStrings));
            _entityInfoMapping.Add("USysNLSStrings", new GetInfoDelegate(GetInfoUSysNLSStrings));
            _entityInfoMapping.Add("USysPopupMenuItem", new GetInfoDelegate(GetInfoUSysPopupMenu));
            _entityInfoMapping.Add("USysPopupMenu", new GetInfoDelegate(GetInfoUSysPopupMenu));
            _entityInfoMapping.Add("USysPrinterDefsItem", new GetInfoDelegate(GetInfoUSysPrinterDefs));
            _entityInfoMapping.Add("USysPrinterDefs", new GetInfoDelegate(GetInfoUSysPrinterDefs));
            _entityInfoMapping.Add("USysRegistryItem", new GetInfoDelegate(GetInfoUSysRegistry));
            _entityInfoMapping.Add("USysRegistry", new GetInfoDelegate(GetInfoUSysRegistry));
            _entityInfoMapping.Add("USysReportsItem", new GetInfoDelegate(GetInfoUSysReports));
            _entityInfoMapping.Add("USysReports", new GetInfoDelegate(GetInfoUSysReports));
            _entityInfoMapping.Add("USysRibbonStringsItem", new GetInfoDelegate(GetInfoUSysRibbonStrings));
            _entityInfoMapping.Add("USysRibbonStrings", new GetInfoDelegate(GetInfoUSysRibbonStrings));
            _entityInfoMapping.Add("USysStringsItem", new GetInfoDelegate(GetInfoUSysStrings));
            _entityInfoMapping.Add("USysStrings", new GetInfoDelegate(GetInfoUSysStrings));
            _entityInfoMapping.Add("USysTablesItem", new GetInfoDelegate(GetInfoUSysTables));
            _entityInfoMapping.Add("USysTables", new GetInfoDelegate(GetInfoUSysTables));
            _entityInfoMapping.Add("USysXMLDataExchangeItem", new GetInfoDelegate(GetInfoUSysXMLDataExchange));
            // Last of 25 pairs. A new table needs both of its keys added here and a builder method
            // below; otherwise GetTableInfo throws KeyNotFoundException for that name.
            _entityInfoMapping.Add("USysXMLDataExchange", new GetInfoDelegate(GetInfoUSysXMLDataExchange));
        }
        
        /// <summary>
        /// Returns the reference created in the static constructor, so every call yields the same
        /// object.
        /// </summary>
        public static ApplicationEntityTableInfo Instance {
            get {
                return _instance;
            }
        }

        /// <summary>
        /// Passes the given type to EntityHelpers.GetBaseEntityType and uses the simple Name of the
        /// returned type as the dictionary key. The namespace is not part of Name, so two types
        /// with the same simple name in different namespaces resolve to the same layout. A name
        /// that has no entry in the mapping throws KeyNotFoundException, with no fallback.
        /// </summary>
        public ITableInfo GetTableInfo(Type entityType) {
            // Invoke runs the builder on every call, so each call returns a newly built TableInfo.
            // Changes a caller makes to the returned object do not reach later callers, but every
            // call pays for the full column setup.
            return _entityInfoMapping[EntityHelpers.GetBaseEntityType(entityType).Name].Invoke();
        }
        
        /// <summary>
        /// Uses tableName exactly as given, with no trimming or case folding. A null argument makes
        /// the dictionary indexer throw ArgumentNullException. An unknown or differently cased name
        /// throws KeyNotFoundException.
        /// </summary>
        public ITableInfo GetTableInfo(string tableName) {
            // Like the Type overload, this builds a fresh TableInfo each time rather than
            // returning a cached one.
            return _entityInfoMapping[tableName].Invoke();
        }
        
        /// <summary>
        /// Builds a five-column layout with ordinals 0 to 4. Like every builder in this file it is
        /// public and static, so code can call it directly without going through the dictionary,
        /// and it gets the same fresh object the lookup would give. AddIn and ID are the two
        /// columns with the sixth-position flag set.
        /// </summary>
        public static ITableInfo GetInfoUSysAddInDeinstall() {
            // Every builder in this file passes true for both boolean arguments of the TableInfo
            // constructor. Its string argument is the dictionary key without the Item suffix.
            ITableInfo info = new TableInfo("USysAddInDeinstall", true, true);
            // Rules every builder here keeps. The second argument counts up from zero without
            // gaps, in call order. The fourth argument is nonzero only for string columns, and a
            // string column gets zero exactly when the last boolean is set, as SQL below shows.
            // Whenever the sixth argument is true, the fifth is false.
            info.AddColumn("AddIn", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // SQL is a string column with a zero fourth argument and the last boolean set, the
            // same combination used for the other long text columns in this file.
            info.AddColumn("SQL", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("USysSignature", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // Every table ends with this same call shape. Timestamp is the only column in the file
            // with the third and eighth arguments set, and it always has a zero fourth argument
            // and type byte[]. Here it takes ordinal 4, so the layout has five columns in all.
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds the largest layout in the file: 27 columns, ordinals 0 to 26. Class is the only
        /// column with the sixth-position flag set. Clause is the only string column with a zero
        /// fourth argument. The short columns Autoindex through TreeVisible, TreePersistent,
        /// TreeRequired and ReportFilter have the fifth argument false; every other non-Timestamp
        /// column has it true.
        /// </summary>
        public static ITableInfo GetInfoUSysClass() {
            ITableInfo info = new TableInfo("USysClass", true, true);
            // The Class column, with fourth argument 20 and the sixth-position flag set, is
            // repeated with the same values as the first column of every USysClass builder below.
            // A change here without the same change there would leave the related layouts
            // inconsistent.
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ParentClass", 1, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Caption", 2, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Device", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Table uses fourth argument 80, the same value USysTables gives its Table column and
            // USysClassAdvancedSearchDomains gives DomainTable.
            info.AddColumn("Table", 4, false, 80, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Clause", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("KeyName", 6, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KeyType", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KeyFormat", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Lookup", 9, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Autoindex", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("SupportsActive", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("UseTimestampIndex", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("UserDefinedMethods", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("TreeVisible", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("TreeProportion", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("TreeTable", 16, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("TreePersistent", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("TreeRequired", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FilterDialog", 19, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("InputDialog", 20, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ReportFilter", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Intern", 22, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("AdvancedSearchIndex", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("AdvancedSearchPermission", 24, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 25, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // Ordinal 26 continues the unbroken count from Class at 0. Inserting a column in the
            // middle means renumbering every later ordinal so the sequence stays gapless.
            info.AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds eight columns, ordinals 0 to 7. Class and DomainName both have the sixth-position
        /// flag set. IsMasterDomain is the only short column and has the fifth argument false.
        /// Query is the one string column with a zero fourth argument and the last boolean set.
        /// </summary>
        public static ITableInfo GetInfoUSysClassAdvancedSearchDomains() {
            ITableInfo info = new TableInfo("USysClassAdvancedSearchDomains", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DomainName", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DomainDescription", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IsMasterDomain", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("DomainTable", 4, false, 80, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Query", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("USysSignature", 6, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds ten columns, ordinals 0 to 9. Class and FieldName have the sixth-position flag
        /// set, so this layout has the same two-column shape as USysClassAdvancedSearchDomains. The
        /// two short columns, IsSubSelect and Default, have the fifth argument false. Locator has
        /// fourth argument 2, the smallest nonzero value in the file.
        /// </summary>
        public static ITableInfo GetInfoUSysClassAdvancedSearchFields() {
            ITableInfo info = new TableInfo("USysClassAdvancedSearchFields", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FieldName", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Domain", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Locator", 4, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IsSubSelect", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Query", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Default", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("USysSignature", 8, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds nine columns, ordinals 0 to 8. Class and an int Index have the sixth-position
        /// flag set. SearchClass uses fourth argument 20, the same value as Class. Every other
        /// column has the fifth argument true, and the layout has no column with the last boolean
        /// set.
        /// </summary>
        public static ITableInfo GetInfoUSysClassFilter() {
            ITableInfo info = new TableInfo("USysClassFilter", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Description", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Field", 3, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FilterType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RowSource", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("SearchClass", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 7, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 26 columns, ordinals 0 to 25. Class and an int Index have the sixth-position flag
        /// set. The foreign-table settings come in two sets, and the second set differs only in
        /// ForeignTable2's fourth argument: 64 against 80 for ForeignTable. RowSourceColumns is the
        /// only string column with a zero fourth argument. DefaultSearchPossible is the only column
        /// besides Class, Index and Timestamp with the fifth argument false.
        /// </summary>
        public static ITableInfo GetInfoUSysClassIndex() {
            ITableInfo info = new TableInfo("USysClassIndex", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("KeyName", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KeyForeignTable", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KeyDescription", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KeyType", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KeyFormat", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("KeyShortCuts", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("DefaultSearchPossible", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ForeignTable", 9, false, 80, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ForeignTableJoin", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ForeignTableClause", 11, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ForeignTable2", 12, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ForeignTableJoin2", 13, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ForeignTableClause2", 14, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // RowSourceColumns is the one string column in this layout with a zero fourth
            // argument; accordingly it has the last boolean set.
            info.AddColumn("RowSourceColumns", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("RowSourceOrder", 16, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ColumnWidths", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ColumnFormats", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ColumnHeads", 19, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ColumnCount", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("BoundColumn", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("LookupColumn", 22, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("WhereClause", 23, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 24, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 25 columns, ordinals 0 to 24. Index is a short here, unlike the int Index in
        /// USysClassFilter, USysClassIndex and USysClassTree. Key at ordinal 14 has the fifth
        /// argument false without the sixth-position flag. Because USysSignature1 and
        /// AdvancedSearchIndex follow USysSignature, this is the one table where USysSignature does
        /// not sit directly before Timestamp.
        /// </summary>
        public static ITableInfo GetInfoUSysClassMenu() {
            ITableInfo info = new TableInfo("USysClassMenu", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Parent", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Caption", 3, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FormContext", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FormEnabled", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ControlContext", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("BeginGroup", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Modal", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Default", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Country", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Option", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OptionEx", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Function is the single string column here with a zero fourth argument and the last
            // boolean set.
            info.AddColumn("Function", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Key", 14, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RibbonPictureID", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IsMSOfficePicture", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IsRibbonVisible", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RibbonShowLarge", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RibbonScreenTip", 19, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RibbonKeyTip", 20, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 21, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            // USysSignature1 uses fourth argument 255. Every plain USysSignature column in the
            // file uses 128.
            info.AddColumn("USysSignature1", 22, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AdvancedSearchIndex", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Timestamp", 24, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 14 columns, ordinals 0 to 13. Class and an int Index have the sixth-position flag
        /// set, and Parent is an int to match Index. Ordinals 6 to 9 are four consecutive string
        /// columns with a zero fourth argument and the last boolean set, the longest such run
        /// outside USysReports and USysXMLDataExchange.
        /// </summary>
        public static ITableInfo GetInfoUSysClassTree() {
            ITableInfo info = new TableInfo("USysClassTree", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Parent", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Indent", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Caption", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Source", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WhereClause", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("DefaultClause", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ItemSource", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ItemClause", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Country", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Option", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("USysSignature", 12, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 12 columns, ordinals 0 to 11. Token, Property, Method and Index have the
        /// sixth-position flag set, four columns, as many as USysReports. Owner has the fifth
        /// argument false without that flag. Country is an int here, while most other tables
        /// declare Country as a short.
        /// </summary>
        public static ITableInfo GetInfoUSysCommonMethods() {
            ITableInfo info = new TableInfo("USysCommonMethods", true, true);
            info.AddColumn("Token", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Property", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Method", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Owner", 4, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Description", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Command", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Country", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Option", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OptionEx", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 10, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds six columns, ordinals 0 to 5, with no USysSignature column. ReportName,
        /// ReportMode and FieldID have the sixth-position flag set. FieldOptional has the fifth
        /// argument false, and FieldName is the only column with it true.
        /// </summary>
        public static ITableInfo GetInfoUSysExcelExport() {
            ITableInfo info = new TableInfo("USysExcelExport", true, true);
            info.AddColumn("ReportName", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ReportMode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FieldID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FieldName", 3, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FieldOptional", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 16 columns, ordinals 0 to 15. Name is the only column with the sixth-position
        /// flag set. Its fourth argument of 128 matches Parent's, so any Name value fits in Parent.
        /// Every other non-Timestamp column has the fifth argument true.
        /// </summary>
        public static ITableInfo GetInfoUSysMenu() {
            ITableInfo info = new TableInfo("USysMenu", true, true);
            info.AddColumn("Name", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Source", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Parent", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Image", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Caption", 5, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Form", 6, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Attrib", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Country", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Option", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OptionEx", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AddIn", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Condition", 13, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 14, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 22 columns, ordinals 0 to 21. The only column with the sixth-position flag set is
        /// MenuID at ordinal 5. So the flagged columns need not come first; Token at ordinal 0 has
        /// the fifth argument true and fourth argument 255. Command is the only string column with
        /// a zero fourth argument.
        /// </summary>
        public static ITableInfo GetInfoUSysMenuButtons() {
            ITableInfo info = new TableInfo("USysMenuButtons", true, true);
            info.AddColumn("Token", 0, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PropertyIndex", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Property", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Index", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Parent", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // MenuID has the sixth-position flag set and the fifth argument false, which follows
            // the rule that the two never appear together. It is the only flagged column in this
            // layout.
            info.AddColumn("MenuID", 5, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Caption", 6, false, 70, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MenuData", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BeginGroup", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IsDynamicMenu", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Command", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Country", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Option", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OptionEx", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RibbonPictureID", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IsMSOfficePicture", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IsRibbonVisible", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RibbonShowLarge", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RibbonScreenTip", 18, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RibbonKeyTip", 19, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("USysSignature", 20, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds six columns, ordinals 0 to 5, with no USysSignature column. ID, an int, is the
        /// only column with the sixth-position flag set. Message has a zero fourth argument and the
        /// last boolean set. All other non-Timestamp columns have the fifth argument true.
        /// </summary>
        public static ITableInfo GetInfoUSysMessages() {
            ITableInfo info = new TableInfo("USysMessages", true, true);
            info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Message", 1, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Type", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Icon", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Default", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds six columns, ordinals 0 to 5. Form, Control and Property have the sixth-position
        /// flag set, each with fourth argument 50. Translation has a zero fourth argument and the
        /// last boolean set.
        /// </summary>
        public static ITableInfo GetInfoUSysNLSForms() {
            ITableInfo info = new TableInfo("USysNLSForms", true, true);
            info.AddColumn("Form", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Control", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Property", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ControlType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Translation", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds four columns, ordinals 0 to 3, the fewest of any table here, tied with
        /// USysStrings. AddIn and ID have the sixth-position flag set, the same first two columns
        /// as USysAddInDeinstall.
        /// </summary>
        public static ITableInfo GetInfoUSysNLSMessages() {
            ITableInfo info = new TableInfo("USysNLSMessages", true, true);
            info.AddColumn("AddIn", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Message", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Has the same shape as USysNLSForms, column for column, except that the first column is
        /// Report instead of Form. A change to one of the two may need the same change in the other
        /// to keep them aligned.
        /// </summary>
        public static ITableInfo GetInfoUSysNLSReports() {
            ITableInfo info = new TableInfo("USysNLSReports", true, true);
            info.AddColumn("Report", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Control", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Property", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ControlType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Translation", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds five columns, ordinals 0 to 4. AddIn, Resource and ID have the sixth-position
        /// flag set. It is USysStrings with an AddIn column added in front, so every later ordinal
        /// here is one higher than in USysStrings.
        /// </summary>
        public static ITableInfo GetInfoUSysNLSStrings() {
            ITableInfo info = new TableInfo("USysNLSStrings", true, true);
            info.AddColumn("AddIn", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Resource", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("String", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 14 columns, ordinals 0 to 13. Menu1, ParentIndex and ControlIndex have the
        /// sixth-position flag set. The string columns Caption through Mask all use fourth argument
        /// 50. BeginGroup is the only other column with the fifth argument false.
        /// </summary>
        public static ITableInfo GetInfoUSysPopupMenu() {
            ITableInfo info = new TableInfo("USysPopupMenu", true, true);
            info.AddColumn("Menu1", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ParentIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ControlIndex", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ControlID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Type", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Caption", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ShortcutText", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("TooltipText", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OnAction", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Picture", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mask", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BeginGroup", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("USysSignature", 12, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 12 columns, ordinals 0 to 11, with no USysSignature column. Bericht and Country
        /// have the sixth-position flag set. Ordinals 5 to 8 are four decimal columns with the
        /// fifth argument true. Option has it false.
        /// </summary>
        public static ITableInfo GetInfoUSysPrinterDefs() {
            ITableInfo info = new TableInfo("USysPrinterDefs", true, true);
            info.AddColumn("Bericht", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Country", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("BerichtBezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Art", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Report", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RandLinks", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RandRechts", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RandOben", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RandUnten", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Option", 9, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PaperSize", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds seven columns, ordinals 0 to 6. Token, Property and Country have the
        /// sixth-position flag set. Value sits between them at ordinal 2, so the flagged columns
        /// are not contiguous.
        /// </summary>
        public static ITableInfo GetInfoUSysRegistry() {
            ITableInfo info = new TableInfo("USysRegistry", true, true);
            info.AddColumn("Token", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Property", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Value", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Country is flagged here even though it follows Value. Any code that reads this
            // layout must not assume flagged columns form a leading block.
            info.AddColumn("Country", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Option", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("USysSignature", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 18 columns, ordinals 0 to 17. Applikation, Option, Report and Field have the
        /// sixth-position flag set. ReportBezeichnung through MaxWidth and Country have the fifth
        /// argument false. Ordinals 9 to 14 are six consecutive string columns with a zero fourth
        /// argument and the last boolean set.
        /// </summary>
        public static ITableInfo GetInfoUSysReports() {
            ITableInfo info = new TableInfo("USysReports", true, true);
            info.AddColumn("Applikation", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Option", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Report", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Field", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ReportBezeichnung", 4, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FieldBezeichnung", 5, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            // StandardWidth, MinWidth and MaxWidth are decimals with the fifth argument false. The
            // decimal margin columns in USysPrinterDefs have it true.
            info.AddColumn("StandardWidth", 6, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MinWidth", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("MaxWidth", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SizeIncreaseLeft", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("SizeIncreaseRight", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("SizeDecreaseLeft", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("SizeDecreaseRight", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("MoveLeft", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("MoveRight", 14, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Parent", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Country", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds five columns, ordinals 0 to 4. ControlID, a string with fourth argument 50, is
        /// the only flagged column. Label has the fifth argument false without the flag. KeyTip's
        /// fourth argument of 5 matches the RibbonKeyTip columns in USysClassMenu and
        /// USysMenuButtons, and ScreenTip's 255 matches their RibbonScreenTip.
        /// </summary>
        public static ITableInfo GetInfoUSysRibbonStrings() {
            ITableInfo info = new TableInfo("USysRibbonStrings", true, true);
            info.AddColumn("ControlID", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Label", 1, false, 70, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ScreenTip", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KeyTip", 3, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds four columns, ordinals 0 to 3, with Resource and ID flagged. String has a zero
        /// fourth argument and the last boolean set. This is the same column set as USysNLSStrings
        /// without AddIn.
        /// </summary>
        public static ITableInfo GetInfoUSysStrings() {
            ITableInfo info = new TableInfo("USysStrings", true, true);
            info.AddColumn("Resource", 0, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("String", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds six columns, ordinals 0 to 5, with no USysSignature column. Table, with fourth
        /// argument 80, is the only flagged column. LinkAtStartup is the only other column with the
        /// fifth argument false.
        /// </summary>
        public static ITableInfo GetInfoUSysTables() {
            ITableInfo info = new TableInfo("USysTables", true, true);
            info.AddColumn("Table", 0, false, 80, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Device", 1, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Revision", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Country", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("LinkAtStartup", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Builds 12 columns, ordinals 0 to 11. Group and an int TableID have the sixth-position
        /// flag set. Ordinals 3 to 9 are seven string columns with a zero fourth argument and the
        /// last boolean set. Of these, ExportFieldList, ImportFieldList and ImportFieldValues have
        /// the fifth argument false, and TableName has it false as well.
        /// </summary>
        public static ITableInfo GetInfoUSysXMLDataExchange() {
            ITableInfo info = new TableInfo("USysXMLDataExchange", true, true);
            info.AddColumn("Group", 0, false, 64, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("TableID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // TableName uses fourth argument 80, the same value USysTables uses for its Table
            // column.
            info.AddColumn("TableName", 2, false, 80, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ParentTableIDs", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ExportFieldList", 4, false, 0, false, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ImportFieldList", 5, false, 0, false, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ImportFieldValues", 6, false, 0, false, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("ExportFilter", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("FKFieldList", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("FKFieldListParent", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("USysSignature", 10, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
        
        /// <summary>
        /// Every builder above matches this signature: no parameters, returning ITableInfo. The
        /// static constructor wraps each builder in an instance of this delegate. A builder that
        /// took parameters could not be registered without changing this type and both GetTableInfo
        /// overloads that invoke it.
        /// </summary>
        public delegate ITableInfo GetInfoDelegate();
    }
}
