/*
 * Describes one database table: its name, whether it supports the Mandant and Tan columns, its
 * columns and its relations. AddColumn is the single entry point that files each column, sorting
 * it into the primary key and user-defined collections and into the single special-column slots.
 * UpdateConstraint derives from those collections how rows of the table can be updated, and
 * SchemaInfo uses it to choose its updateable table.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	/// <summary>
	/// Summary description for TableInfo.
	/// </summary>
	[Serializable]
	public class TableInfo : DataContainer
	{
		public TableInfo()
			: this(String.Empty, false, false, null)
		{
		}

		public TableInfo(string name)
			: this(name, false, false, null)
		{
		}

		public TableInfo(string name, bool supportsMandantColumn, bool supportsTanColumn)
			: this(name, supportsMandantColumn, supportsTanColumn, null)
		{
		}

		public TableInfo(string name, bool supportsMandantColumn, bool supportsTanColumn, ColumnInfo[] columnInfoArray)
		{
			KeyValue = name;
			this["Name"] = name;
			this["SupportsMandantColumn"] = supportsMandantColumn;
			this["SupportsTanColumn"] = supportsTanColumn;
			
			// Columns from the array go through AddColumn one by one, so they are classified
			// exactly like columns added later.
			if (columnInfoArray != null)
			{
				foreach (ColumnInfo columnInfo in columnInfoArray)
				{
					AddColumn(columnInfo);
				}
			}
		}

		public void AddColumn(
			String name,
			Int32 ordinalPosition,
			Boolean isReadOnly,
			Int32 maxLength,
			Boolean allowDbNull,
			Boolean isPrimaryKey,
			Boolean isUserDefined,
			Boolean isRowVersion,
			Boolean isTan,
			Boolean isMandant,
			Boolean isAutoIncrement,
			Boolean isLong,
			String dataTypeName,
			String sqlTypeName,
			String sqlExpression)
		{
			AddColumn(new ColumnInfo(name, ordinalPosition, isReadOnly, maxLength, allowDbNull, isPrimaryKey,
									 isUserDefined, isRowVersion, isTan, isMandant, isAutoIncrement, isLong,
									 dataTypeName, sqlTypeName, sqlExpression));
		}

		public void AddRelation(RelationInfo relation)
		{
			Relations.Add(relation);
		}

		public void AddColumn(ColumnInfo column)
		{
			// Rejects null before any state changes, so a failed call leaves the table untouched.
			if (column == null)
			{
				throw new ArgumentNullException("column");
			}
			if (String.IsNullOrEmpty(column.BaseColumnName))
			{
				column.BaseColumnName = column.Name;
			}
			// A table named exactly Validate does not stamp its name into BaseTableName.
			if (String.IsNullOrEmpty(column.BaseTableName) && !String.Equals(Name, "Validate"))
			{
				column.BaseTableName = Name;
			}
			if (column.IsPrimaryKey)
			{
				PrimaryKeyColumns.Add(column);
			}
			if (column.IsUserDefined)
			{
				UserDefinedColumns.Add(column);
			}
			// A Tan or Mandant column is only recorded in its slot when the table was built to
			// support it; a flagged column on a table without that support is still added to
			// Columns.
			if (column.IsTan && SupportsTanColumn)
			{
				TanColumn = column;
			}
			if (column.IsMandant && SupportsMandantColumn)
			{
				MandantColumn = column;
			}
			// These slots hold one column each, so a later column with the same flag replaces the
			// earlier one.
			if (column.IsRowVersion)
			{
				RowVersionColumn = column;
			}
			if (column.IsAutoIncrement)
			{
				AutoIncrementColumn = column;
			}
			// AddColumn only ever sets this to true, never back to false, so once one writable
			// column is added it stays true.
			if (!column.IsReadOnly)
			{
				HasUpdateableColumns = true;
			}

			Columns.Add(column);
		}

		public string Name
		{
			get { return GetValue<string>("Name"); }
			set
			{
				this["Name"] = value;
				KeyValue = value;
			}
		}

		public ColumnInfoCollection Columns
		{
			get { return GetChild("Columns", () => new ColumnInfoCollection()); }
			set { SetChild(value, "Columns"); }
		}

		public ColumnInfoCollection PrimaryKeyColumns
		{
			get { return GetChild("PrimaryKeyColumns", () => new ColumnInfoCollection()); }
			set { SetChild(value, "PrimaryKeyColumns"); }
		}

		public ColumnInfoCollection UserDefinedColumns
		{
			get { return GetChild("UserDefinedColumns", () => new ColumnInfoCollection()); }
			set { SetChild(value, "UserDefinedColumns"); }
		}

		public ColumnInfo MandantColumn
		{
			get { return GetChild<ColumnInfo>("MandantColumn"); }
			set { SetChild(value, "MandantColumn"); }
		}

		public ColumnInfo RowVersionColumn
		{
			get { return GetChild<ColumnInfo>("RowVersionColumn"); }
			set { SetChild(value, "RowVersionColumn"); }
		}

		public ColumnInfo TanColumn
		{
			get { return GetChild<ColumnInfo>("TanColumn"); }
			set { SetChild(value, "TanColumn"); }
		}

		public ColumnInfo AutoIncrementColumn
		{
			get { return GetChild<ColumnInfo>("AutoIncrementColumn"); }
			set { SetChild(value, "AutoIncrementColumn"); }
		}

		public bool HasUpdateableColumns
		{
			get { return GetValue<bool>("HasUpdateableColumns"); }
			set { this["HasUpdateableColumns"] = value; }
		}

		public bool SupportsMandantColumn
		{
			get { return GetValue<bool>("SupportsMandantColumn"); }
			set { this["SupportsMandantColumn"] = value; }
		}

		public bool SupportsTanColumn
		{
			get { return GetValue<bool>("SupportsTanColumn"); }
			set { this["SupportsTanColumn"] = value; }
		}

		public DataUpdateConstraint UpdateConstraint
		{
			get
			{
				// Primary key wins over row version: a table with key column Id and a row version
				// column yields ByPrimaryKey. With only the row version column it yields
				// ByRowVersion, and with neither it yields NotUpdateable.
				if (PrimaryKeyColumns != null && PrimaryKeyColumns.Count > 0)
				{
					return DataUpdateConstraint.ByPrimaryKey;
				}
				if (RowVersionColumn != null)
				{
					return DataUpdateConstraint.ByRowVersion;
				}
				return DataUpdateConstraint.NotUpdateable;
			}
		}

		public RelationInfoCollection Relations
		{
			get { return GetChild("Relations", () => new RelationInfoCollection()); }
			set { SetChild(value, "Relations"); }
		}
	}
}
