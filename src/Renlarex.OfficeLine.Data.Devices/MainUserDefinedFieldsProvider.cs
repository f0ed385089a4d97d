/*
 * Adds user-defined columns to table schema descriptions. The columns are described in
 * USysClassFields and linked to tables through USysSetup rows in the UserFields tree. The first
 * Enhance call loads them all into a cache of table descriptions, and each later call copies the
 * cached columns that the given table lacks.
 */
namespace Renlarex.OfficeLine.Data.Devices
{
	using System;
	using Renlarex.OfficeLine.Data.Entities;
	using Renlarex.OfficeLine.Data.Schema;
	using Renlarex.Core.Tools;
	
	/// <summary>
	/// Provides User Defined Fields of all entities of the device Main.
	/// It is reading this information from the table USysClassFields
	/// </summary>
	internal class MainUserDefinedFieldsProvider : IEntityTableInfoEnhancer {

		private readonly IGenericDevice _device;

		private SimpleObjectCache<ITableInfo> _userdefinedFieldsCache;

		internal MainUserDefinedFieldsProvider(IGenericDevice device) {
			_device = device;
		}

		#region IEntityTableInfoEnhancer Members

		public void Enhance(ITableInfo tableInfo) {
			if (_userdefinedFieldsCache == null) {
				Initialize();
			}
			ITableInfo cachedTableInfo;
			if (_userdefinedFieldsCache.TryGetValue(tableInfo.Name, out cachedTableInfo)) {
				// Columns are cloned because one cached ColumnInfo may be shared by several
				// tables. An existing column with the same name is kept as it is.
				foreach (ColumnInfo column in cachedTableInfo.Columns) {
					if (tableInfo.Columns.Contains(column.Name) == false) {
						tableInfo.AddColumn(column.Clone());
					}
				}
			}
		}

		#endregion

		/// <summary>
		/// Type codes 1 and 3 both map to short, 4 to int, 5 to decimal and 8 to DateTime; any
		/// other code maps to string.
		/// </summary>
		private static Type UDFTypeToSystemType(short udfType) {
			switch (udfType) { 
				case 1: 
					return typeof(short);
				case 3:
					return typeof(short);
				case 4:
					return typeof(int);
				case 5:
					return typeof(decimal);
				case 8:
					return typeof(DateTime);
				default:
					return typeof(string);
			}
		}

		private void Initialize() {
			_userdefinedFieldsCache = new SimpleObjectCache<ITableInfo>();

			string sql = @"SELECT	[USysSetup].[Property], [USysClassFields].[Field], 
		                            [USysClassFields].[Type], [USysClassFields].[Size]
	                            FROM [USysClassFields] 
	                                INNER JOIN [USysSetup] ON [USysSetup].[Token] = [USysClassFields].[Class] 
                                WHERE [USysSetup].[Tree] = 'UserFields' 
                                ORDER BY [USysSetup].[Property]";

			using (IGenericReader reader = _device.GenericConnection.CreateSqlStringCommand(sql).ExecuteReader()) {
				while (reader.Read()) {
					// The column name comes from Field, the maximum length from Size, and the data
					// type from the Type code via UDFTypeToSystemType.
					ColumnInfo column = new ColumnInfo(reader.GetString(1), 0, false, reader.GetInt32(3), true, false, true, false, false, false, false, false, UDFTypeToSystemType(reader.GetInt16(2)), false);
					AddColumnToCache(reader.GetString(0), column);
				}
			}
		}

		private void AddColumnToCache(string semicolonSeparatedTableNames, ColumnInfo column) {
			ITableInfo table;

			// The Property value may list several tables separated by ';', and the same column
			// instance is added to each. For example, "A;B" gives both A and B the column.
			foreach (string tableName in semicolonSeparatedTableNames.Split(';')) {
				if (_userdefinedFieldsCache.TryGetValue(tableName, out table) == false) {
					table = new TableInfo(tableName);
					_userdefinedFieldsCache.Add(tableName, table);
				}
				table.Columns.Add(column);
			}
		}
	}
}
