/*
 * Maps entity class names and database table names to builders that describe each table's columns,
 * so the data layer can get a table's schema from either an entity type or a table name. The
 * static constructor fills one shared dictionary with two keys per table: the entity class name
 * ending in "Item" and the table name. Both keys point at the same static builder method. The two
 * GetTableInfo overloads only look up that dictionary and invoke the builder, which creates a new
 * TableInfo and adds its columns in position order. The singleton and the dictionary are static
 * and private, so every instance sees the same mapping, and only the static constructor adds to
 * it.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data.Entities.Global
{
	/// <summary>
    /// Table informations for Global database.
    /// </summary>
	public class GlobalEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
	{
		// Mapping tables of entity names or table names to table informations
		static private GlobalEntityTableInfo _instance;
		/// <summary>
		/// Keys use the default case-sensitive ordinal string comparison, so "elbeloraftabelle"
		/// finds nothing. The values are delegates rather than finished TableInfo objects, so each
		/// lookup builds a new schema object and callers never share one another's column lists.
		/// </summary>
		static private Dictionary<string, GetInfoDelegate> _entityInfoMapping;

		/// <summary>
		/// Initializes the global class.
		/// </summary>
		static GlobalEntityTableInfo()
		{
			// The instance is created before the mapping is filled. This does no harm, because the
			// runtime finishes this whole static constructor before any outside caller can reach
			// Instance or a GetTableInfo overload, so the dictionary is complete by then.
			_instance = new GlobalEntityTableInfo();
			_entityInfoMapping = new Dictionary<string, GetInfoDelegate>();
			// Each table is registered twice, under its entity class name and under its table
			// name, so both GetTableInfo overloads resolve through this one dictionary. For
			// example, "AfATabelleItem" and "ELBELORAfATabelle" both lead to GetInfoAfATabelle.
			// Dictionary.Add throws on a repeated key, so a duplicate entry here makes the type
			// fail to initialize, and every later use of the class then throws.
			_entityInfoMapping.Add("AfATabelleItem", new GetInfoDelegate(GetInfoAfATabelle));
			_entityInfoMapping.Add("ELBELORAfATabelle", new GetInfoDelegate(GetInfoAfATabelle));
			_entityInfoMapping.Add("AfATabelleAItem", new GetInfoDelegate(GetInfoAfATabelleA));
			_entityInfoMapping.Add("ELBELORAfATabelleA", new GetInfoDelegate(GetInfoAfATabelleA));
			_entityInfoMapping.Add("AfATabelleTreeItem", new GetInfoDelegate(GetInfoAfATabelleTree));
			_entityInfoMapping.Add("ELBELORAfATabelleTree", new GetInfoDelegate(GetInfoAfATabelleTree));
			_entityInfoMapping.Add("AfATabelleTreeAItem", new GetInfoDelegate(GetInfoAfATabelleTreeA));
			_entityInfoMapping.Add("ELBELORAfATabelleTreeA", new GetInfoDelegate(GetInfoAfATabelleTreeA));
			_entityInfoMapping.Add("AzvKapitelItem", new GetInfoDelegate(GetInfoAzvKapitel));
			_entityInfoMapping.Add("ELBELORAzvKapitel", new GetInfoDelegate(GetInfoAzvKapitel));
			_entityInfoMapping.Add("AzvKennzahlenItem", new GetInfoDelegate(GetInfoAzvKennzahlen));
			_entityInfoMapping.Add("ELBELORAzvKennzahlen", new GetInfoDelegate(GetInfoAzvKennzahlen));
			_entityInfoMapping.Add("AzvLaenderItem", new GetInfoDelegate(GetInfoAzvLaender));
			_entityInfoMapping.Add("ELBELORAzvLaender", new GetInfoDelegate(GetInfoAzvLaender));
			_entityInfoMapping.Add("DictionaryItem", new GetInfoDelegate(GetInfoDictionary));
			_entityInfoMapping.Add("ELBELORDictionary", new GetInfoDelegate(GetInfoDictionary));
			_entityInfoMapping.Add("IntrastatKonstantenItem", new GetInfoDelegate(GetInfoIntrastatKonstanten));
			_entityInfoMapping.Add("ELBELORIntrastatKonstanten", new GetInfoDelegate(GetInfoIntrastatKonstanten));
			_entityInfoMapping.Add("IntrastatWarenItem", new GetInfoDelegate(GetInfoIntrastatWaren));
			_entityInfoMapping.Add("ELBELORIntrastatWaren", new GetInfoDelegate(GetInfoIntrastatWaren));
			_entityInfoMapping.Add("LeitzahlenItem", new GetInfoDelegate(GetInfoLeitzahlen));
			_entityInfoMapping.Add("ELBELORLeitzahlen", new GetInfoDelegate(GetInfoLeitzahlen));
			_entityInfoMapping.Add("PortalItem", new GetInfoDelegate(GetInfoPortal));
			_entityInfoMapping.Add("ELBELORPortal", new GetInfoDelegate(GetInfoPortal));
			_entityInfoMapping.Add("TicketItem", new GetInfoDelegate(GetInfoTicket));
			_entityInfoMapping.Add("ELBELORTicket", new GetInfoDelegate(GetInfoTicket));
			// The two USys tables are registered under their bare names, without the ELBELOR
			// prefix, matching the names their builders pass to TableInfo.
			_entityInfoMapping.Add("USysCatalogItem", new GetInfoDelegate(GetInfoUSysCatalog));
			_entityInfoMapping.Add("USysCatalog", new GetInfoDelegate(GetInfoUSysCatalog));
			_entityInfoMapping.Add("USysSetupItem", new GetInfoDelegate(GetInfoUSysSetup));
			_entityInfoMapping.Add("USysSetup", new GetInfoDelegate(GetInfoUSysSetup));
		}
		
		/// <summary>
		/// Defines the delegate function for table information.
		/// </summary>
		public delegate Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoDelegate();

		/// <summary>
		/// Public singleton instance.
		/// </summary>
		static public GlobalEntityTableInfo Instance
		{
			// Only this shared instance is created here. No constructor is declared, though, so
			// the class still has a public parameterless one, and any other instance would read
			// the same static mapping.
			get { return _instance; }
		}

		/// <summary>
		/// Gets the table information by type of the entity class or
		/// the generic type of the entity set.
		/// </summary>
		/// <param name="entityType">The type of the entity class or
		/// the generic type of the entity set.</param>
		/// <returns>The table information.</returns>
		public Renlarex.OfficeLine.Data.Schema.ITableInfo GetTableInfo(Type entityType)
		{
			// The key is the Name of the type returned by GetBaseEntityType, which carries no
			// namespace, so it must equal one of the "…Item" names registered above. An
			// unregistered name makes the indexer throw KeyNotFoundException rather than return
			// null.
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo = 
				_entityInfoMapping[Renlarex.OfficeLine.Data.Entities.EntityHelpers.GetBaseEntityType(entityType).Name].Invoke();
			return tableInfo;
		}

		/// <summary>
		/// Gets the table information by the name of the table.
		/// </summary>
		/// <param name="tableName">The name of the table.</param>
		/// <returns>The table information.</returns>
		public Renlarex.OfficeLine.Data.Schema.ITableInfo GetTableInfo(string tableName)
		{
			// Both kinds of key share one dictionary, so this overload also accepts an entity
			// class name such as "PortalItem". For example, "ELBELORAzvLaender" invokes
			// GetInfoAzvLaender and returns a new object with six columns at positions 0 to 5. An
			// unknown or differently cased name throws KeyNotFoundException.
			return _entityInfoMapping[tableName].Invoke();
		}

		/// <summary>
        /// Generated table information for table [ELBELORAfATabelle].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAfATabelle()
		{
			// Every builder passes the same two true flags to the TableInfo constructor. The name
			// given here matches the table-name key registered in the static constructor.
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAfATabelle", true, true);
            // The second argument is the column position and runs 0, 1, 2 and onward without gaps
            // in call order, so inserting a column means renumbering every later one. The six
            // Index columns carry true as the sixth argument, and they are the six short values
            // the AfATabelle factory methods take as index1 to index6.
            tableInfo.AddColumn("Index1", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index2", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index3", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index4", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index5", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index6", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// The fourth argument is nonzero only for string columns, here 50 for Bezeichnung.
			// Numeric and byte[] columns pass 0.
			tableInfo.AddColumn("Bezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Nutzungsdauer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Every table here ends with a byte[] Timestamp column at its highest position.
			// Timestamp is the only column with the third and eighth arguments set to true.
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAfATabelleA].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAfATabelleA()
		{
			// Its column layout is kept identical to ELBELORAfATabelle; a change to one table's
			// columns needs the same change here.
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAfATabelleA", true, true);
            // Only the table name passed above differs from GetInfoAfATabelle. The columns with
            // the sixth argument true are again Index1 to Index6, matching the six shorts the
            // AfATabelleA factory takes.
            tableInfo.AddColumn("Index1", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index2", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index3", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index4", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index5", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Index6", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Bezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Nutzungsdauer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAfATabelleTree].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAfATabelleTree()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAfATabelleTree", true, true);
            // Class and Index are the two columns with the sixth argument true, and they are the
            // pair the tree factories take as classValue and index. Class passes 20 as its fourth
            // argument, while Index is an int and passes 0.
            tableInfo.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Parent", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Indent", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Caption", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// Apart from the two key columns and Timestamp, Custom is the only column in this
			// table whose fifth argument is false.
			tableInfo.AddColumn("Custom", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// These four string columns pass 0 as the fourth argument and true as the last one. In
			// every builder here, each string column has either a nonzero fourth argument or a
			// true last argument, never both.
			tableInfo.AddColumn("WhereClause", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("DefaultClause", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("ItemSource", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("ItemClause", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAfATabelleTreeA].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAfATabelleTreeA()
		{
			// Its column layout is kept identical to ELBELORAfATabelleTree.
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAfATabelleTreeA", true, true);
            // The eleven columns repeat GetInfoAfATabelleTree at positions 0 to 10, with Class and
            // Index marked by the sixth argument, like the classValue and index keys of the
            // AfATabelleTreeA factory.
            tableInfo.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Index", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Parent", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Indent", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Caption", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Custom", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("WhereClause", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("DefaultClause", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("ItemSource", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("ItemClause", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAzvKapitel].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAzvKapitel()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAzvKapitel", true, true);
            // KapNr is the only column with the sixth argument true, so this table has a
            // one-column key by the same pattern as the AfA tables. KapTitel passes 100 as its
            // fourth argument.
            tableInfo.AddColumn("KapNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("KapTitel", 1, false, 100, false, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAzvKennzahlen].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAzvKennzahlen()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAzvKennzahlen", true, true);
            // Kennzahl is the single key column. Its fourth argument of 255 is the largest used in
            // this class, shared with Kurzbeschreibung and with Expression in ELBELORDictionary.
            tableInfo.AddColumn("Kennzahl", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Beschreibung", 1, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Kurzbeschreibung", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORAzvLaender].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoAzvLaender()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORAzvLaender", true, true);
            // LandCode is the key and passes 3 as its fourth argument, the same as Language in
            // ELBELORDictionary and Land in ELBELORLeitzahlen.
            tableInfo.AddColumn("LandCode", 0, false, 3, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("LandKey", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Land", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("LandKurz", 3, false, 10, false, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("EUUeberweisung", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORDictionary].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoDictionary()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORDictionary", true, true);
            // Language and Expression both have the sixth argument true, so they form a key pair.
            // One Expression can therefore appear once for each Language.
            tableInfo.AddColumn("Language", 0, false, 3, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Expression", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Translation", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORIntrastatKonstanten].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoIntrastatKonstanten()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORIntrastatKonstanten", true, true);
            // Three columns carry the sixth argument here: two shorts and the 20-character Name. A
            // lookup by key needs all three values.
            tableInfo.AddColumn("Country", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Name", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Langtext", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORIntrastatWaren].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoIntrastatWaren()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORIntrastatWaren", true, true);
            // lfdNr is the single int key. Parent is a separate int column, as in the tree tables,
            // and Kapitel is a short.
            tableInfo.AddColumn("lfdNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Parent", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Kapitel", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Warennummer", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Warenbezeichnung", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Mengeneinheit", 5, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORLeitzahlen].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLeitzahlen()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORLeitzahlen", true, true);
            // The key spans Land, Verzeichnis and Leitzahl, in that position order, and Leitzahl
            // passes 24 as its fourth argument.
            tableInfo.AddColumn("Land", 0, false, 3, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Verzeichnis", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Leitzahl", 2, false, 24, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung", 3, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Tag", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORPortal].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoPortal()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORPortal", true, true);
            // Property, with a fourth argument of 20, is the only key column. ELBELORTicket below
            // puts a User column in front of the same Property and Value pair.
            tableInfo.AddColumn("Property", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Value", 1, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [ELBELORTicket].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTicket()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORTicket", true, true);
            // The key is User (128 characters) plus Property.
            tableInfo.AddColumn("User", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Property", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Value", 2, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [USysCatalog].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoUSysCatalog()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("USysCatalog", true, true);
            // Table is a 30-character string key and Revision a short, followed by Timestamp at
            // position 2.
            tableInfo.AddColumn("Table", 0, false, 30, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Revision", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return tableInfo;
		}

		/// <summary>
        /// Generated table information for table [USysSetup].
        /// </summary>
        /// <returns>A fully initialized table informations.</returns>
		static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoUSysSetup()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo tableInfo =
                new Renlarex.OfficeLine.Data.Schema.TableInfo("USysSetup", true, true);
            // Tree, Token and Property each pass 64 as the fourth argument and true as the sixth,
            // giving a three-part key. Value follows at position 3 with 0 and a true last
            // argument, like the other Value columns.
            tableInfo.AddColumn("Tree", 0, false, 64, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Token", 1, false, 64, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Property", 2, false, 64, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Value", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			// Like every builder here, this returns a new object on each call, so two lookups of
			// the same table never give the same reference.
			return tableInfo;
		}
	}
}
