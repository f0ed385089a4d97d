namespace Renlarex.OfficeLine.Data.Schema
{
	using System;
	using Renlarex.OfficeLine.Shared.Data;

	/// <summary>
	/// Schema of one table: its columns and the columns with a special role (key, mandant, TAN,
	/// row version, auto increment). Implemented by <see cref="TableInfo"/>.
	/// </summary>
	public interface ITableInfo
	{
		string Name { get; set; }
		ColumnInfoCollection Columns { get; }
		ColumnInfoCollection PrimaryKeyColumns { get; }
		ColumnInfoCollection UserDefinedColumns { get; }
		ColumnInfo MandantColumn { get; set; }
		ColumnInfo RowVersionColumn { get; set; }
		ColumnInfo TanColumn { get; set; }
		ColumnInfo AutoIncrementColumn { get; set; }
		bool HasUpdateableColumns { get; }
		bool SupportsMandantColumn { get; }
		bool SupportsTanColumn { get; }
		DataUpdateConstraint UpdateConstraint { get; }

		void AddColumn(string name, int ordinalPosition, bool isReadOnly, int maxLength, bool allowDBNull, bool isPrimaryKey, bool isUserDefined, bool isRowVersion, bool isTan, bool isMandant, bool isAutoIncrement, bool isLong, Type dataType);
		void AddColumn(string name, int ordinalPosition, bool isReadOnly, int maxLength, bool allowDBNull, bool isPrimaryKey, bool isUserDefined, bool isRowVersion, bool isTan, bool isMandant, bool isAutoIncrement, bool isLong, Type dataType, bool isMultiLine);
		void AddColumn(ColumnInfo column);
		bool HasCompletePrimaryKey(ITableInfoProvider tableInfoProvider);
	}
}
