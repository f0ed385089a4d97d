/*
 * Describes a data schema: a name, a data source type, a server type and a version stored as named
 * values, plus a child collection of TableInfo entries. The shorter constructors all chain to the
 * full one, filling missing arguments with DataSourceType.Main, DataServerType.MsSql,
 * DataServerVersion.MsSql110 and no tables. UpdateableTable picks the table that updates should
 * target, based on each table's UpdateConstraint.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	/// <summary>
	/// Summary description for SchemaInfo.
	/// </summary>
	[Serializable]
	public class SchemaInfo : DataContainer
	{
		public SchemaInfo()
			: this(String.Empty, DataSourceType.Main, DataServerType.MsSql, DataServerVersion.MsSql110, null)
		{
		}

		public SchemaInfo(String name)
			: this(name, DataSourceType.Main, DataServerType.MsSql, DataServerVersion.MsSql110, null)
		{
		}

		public SchemaInfo(String name, DataSourceType dataSourceType)
			: this(name, dataSourceType, DataServerType.MsSql, DataServerVersion.MsSql110, null)
		{
		}

		public SchemaInfo(String name, DataSourceType dataSourceType, DataServerType dataServerType)
			: this(name, dataSourceType, dataServerType, DataServerVersion.MsSql110, null)
		{
		}

		public SchemaInfo(String name, DataSourceType dataSourceType, DataServerType dataServerType, DataServerVersion dataServerVersion)
			: this(name, dataSourceType, dataServerType, dataServerVersion, null)
		{
		}

		public SchemaInfo(String name, DataSourceType dataSourceType, DataServerType dataServerType, DataServerVersion dataServerVersion, TableInfo[] tableInfoArray)
		{
			KeyValue = name;
			this["Name"] = name;
			this["DataSourceType"] = dataSourceType;
			this["DataServerType"] = dataServerType;
			this["DataServerVersion"] = dataServerVersion;

			// A null array leaves the schema with no tables; otherwise each table is added in
			// array order through Add.
			if (tableInfoArray != null)
			{
				foreach (TableInfo tableInfo in tableInfoArray)
				{
					Add(tableInfo);
				}
			}
		}

		public DataSourceType DataSourceType
		{
			get { return GetValue<DataSourceType>("DataSourceType"); }
			set { this["DataSourceType"] = value; }
		}

		public DataServerType DataServerType
		{
			get { return GetValue<DataServerType>("DataServerType"); }
			set { this["DataServerType"] = value; }
		}

		public DataServerVersion DataServerVersion
		{
			get { return GetValue<DataServerVersion>("DataServerVersion"); }
			set { this["DataServerVersion"] = value; }
		}

		public void Add(TableInfo tableInfo)
		{
			Tables.Add(tableInfo);
		}

		public TableInfoCollection Tables
		{
			get { return GetChild("Tables", () => new TableInfoCollection()); }
			set { SetChild(value, "Tables"); }
		}

		public TableInfo UpdateableTable
		{
			get
			{
				TableInfoCollection tables = Tables;

				// Exactly one table with a primary key is returned, two or more make the choice
				// ambiguous and give null, and none falls through. Example: tables A (primary key)
				// and B (row version only) return A, while A and B both with primary keys return
				// null.
				TableInfoCollection updateables = GetUpdateableTables();

				if (updateables != null)
				{
					if (updateables.Count == 1) return updateables[0];
					if (updateables.Count > 1) return null;
				}

				// Falls back to the first table, or null if the schema has no tables.
				if (tables != null && tables.Count > 0) return tables[0];

				return null;
			}
		}

		public TableInfoCollection GetUpdateableTables()
		{
			// Only ByPrimaryKey tables count, so tables updateable by row version are left out.
			// The result is a new collection on each call, empty when no table qualifies.
			TableInfoCollection updateables = new TableInfoCollection();
			if (Tables != null)
			{
				foreach (TableInfo tableInfo in Tables)
				{
					if (tableInfo.UpdateConstraint == DataUpdateConstraint.ByPrimaryKey)
					{
						updateables.Add(tableInfo);
					}
				}
			}
			return updateables;
		}
	}
}
