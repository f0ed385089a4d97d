/*
 * Applies per-column maximum lengths, read from USysSetup rows in the CustomFieldSize tree, to
 * table schema descriptions. The first Enhance call loads every such row once into a cache keyed
 * by table name without regard to case. Later calls only look the table up and overwrite MaxLength
 * on columns the table already has.
 */
namespace Renlarex.OfficeLine.Data.Devices
{
	using System;
	using System.Collections.Generic;
	using System.Collections.ObjectModel;
	using Renlarex.Core.Tools;
	using Renlarex.OfficeLine.Data.Entities;
	using Renlarex.OfficeLine.Data.Schema;

	/// <summary>
	/// Provides custom field lengths of all entities of the device Main.
	/// It is reading this information from the table USysSetup
	/// </summary>
	internal class MainUserDefinedFieldLengthProvider : IEntityTableInfoEnhancer {

		private readonly IGenericDevice _device;

		/// <summary>
		/// Stays null until the first Enhance; after that it is never reloaded for this instance.
		/// </summary>
		private SizeTableCollection _sizeTableCache;

		internal MainUserDefinedFieldLengthProvider(IGenericDevice device) {
			_device = device;
		}

		#region IEntityTableInfoEnhancer Members

		public void Enhance(ITableInfo tableInfo) {
			if (_sizeTableCache == null) {
				Initialize();
			}
			// Tables without configured sizes are left untouched, and size entries naming columns
			// absent from tableInfo are ignored.
			if (_sizeTableCache.Contains(tableInfo.Name)) {
				SizeTable table = _sizeTableCache[tableInfo.Name];
				foreach (KeyValuePair<string, int> fieldSize in table.FieldSizes) {
					if (tableInfo.Columns.Contains(fieldSize.Key)) {
						tableInfo.Columns[fieldSize.Key].MaxLength = fieldSize.Value;
					}
				}
			}
		}

		#endregion

		private void Initialize() {
			_sizeTableCache = new SizeTableCollection();

			// Property supplies the table name, Token the column name and Value the size as text,
			// in the order AddColumn takes them.
			string sql = @"SELECT	[USysSetup].[Property], [USysSetup].[Token], [USysSetup].[Value]
	                            FROM [USysSetup] 
                                WHERE [USysSetup].[Tree] = 'CustomFieldSize' 
                                ORDER BY [USysSetup].[Property]";

			using (IGenericReader reader = _device.GenericConnection.CreateSqlStringCommand(sql).ExecuteReader()) {
				while (reader.Read()) {
					AddColumn(reader.GetString(0), reader.GetString(1), reader.GetString(2));
				}
			}
		}

		private void AddColumn(string tableName, string fieldname, string newSize) {
			SizeTable table;


			if (_sizeTableCache.Contains(tableName)) {
				table = _sizeTableCache[tableName];
			} else {
				table = new SizeTable(tableName);
				_sizeTableCache.Add(table);
			}
			table.AddValue(fieldname, ConversionHelper.ToInt32(newSize));
		}

		#region Nested type: SizeTable

		private class SizeTable {
			internal readonly string Name;
			internal readonly Dictionary<string, int> FieldSizes = new Dictionary<string, int>();

			internal SizeTable(string name) {
				Name = name;
			}

			internal void AddValue(string fieldName, int newSize) {
				// The first positive size for a column wins; later duplicates and values of zero
				// or below are dropped. Example: rows of 40 then 60 for the same column keep 40,
				// and a row of 0 adds nothing.
				if (FieldSizes.ContainsKey(fieldName) == false && newSize > 0) {
					FieldSizes.Add(fieldName, ConversionHelper.ToInt32(newSize));
				}
			}
		}

		#endregion

		#region Nested type: SizeTableCollection

		private class SizeTableCollection : KeyedCollection<string, SizeTable> {
			/// <summary>
			/// Because case is ignored, rows for "Orders" and "ORDERS" merge into one SizeTable.
			/// </summary>
			public SizeTableCollection() : base(StringComparer.OrdinalIgnoreCase) {
			}

			protected override string GetKeyForItem(SizeTable item) {
				return item.Name;
			}
		}

		#endregion
	}
}
