namespace Renlarex.OfficeLine.Data.Schema
{
	using System;
	using Renlarex.OfficeLine.Shared.Data;

	/// <summary>
	/// A class that provides information about a particular table on a particular server.
	/// </summary>
	public class TableInfo : ITableInfo
	{
		#region Private Fields

		/// <summary>
		/// Every column is kept here, and the key and user-defined lists hold the same ColumnInfo
		/// instances, not copies.
		/// </summary>
		readonly ColumnInfoCollection _columns;
		readonly ColumnInfoCollection _primaryKeyColumns = new ColumnInfoCollection();
		readonly ColumnInfoCollection _userDefinedColumns = new ColumnInfoCollection();

		/// <summary>
		/// The tan, mandant, row-version and auto-increment slots each hold one column; if several
		/// columns carry the flag, the last one added wins.
		/// </summary>
		ColumnInfo _tanColumn;
		ColumnInfo _mandantColumn;
		ColumnInfo _rowVersionColumn;
		ColumnInfo _autoIncrementColumn;
		/// <summary>
		/// These support flags are fixed at construction. Tan and mandant columns added while
		/// support is off are never recorded in their slots.
		/// </summary>
		readonly bool _supportsMandantColumn;
		readonly bool _supportsTanColumn;
		/// <summary>
		/// Set to true once and never reset, even if a read-only column is added later.
		/// </summary>
		bool _hasUpdateableColumns;

		string _name;

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="TableInfo"/> class.
		/// </summary>
		public TableInfo() : this(string.Empty)
		{
			// ---- Empty
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TableInfo"/> class.
		/// </summary>
		/// <param name="name">The name of the database table.</param>
		public TableInfo(string name) : this(name, false, false, null)
		{
			// ---- Empty
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TableInfo"/> class.
		/// </summary>
		/// <param name="name">The name of the database table.</param>
		/// <param name="supportsMandantColumn">if set to <c>true</c> [supports mandant column].</param>
		/// <param name="supportsTanColumn">if set to <c>true</c> [supports tan column].</param>
		public TableInfo(string name, bool supportsMandantColumn, bool supportsTanColumn)
			: this(name, supportsMandantColumn, supportsTanColumn, null)
		{
			// ---- Empty
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="TableInfo"/> class.
		/// </summary>
		/// <param name="name">The name of the database table.</param>
		/// <param name="supportsMandantColumn">if set to <c>true</c> the MandantColumn will be gathered.</param>
		/// <param name="supportsTanColumn">if set to <c>true</c> the TanColumn will be gathered.</param>
		/// <param name="columnInfoArray">An array with <see cref="ColumnInfo"/> instances.</param>
		public TableInfo(string name, bool supportsMandantColumn, bool supportsTanColumn, ColumnInfo[] columnInfoArray)
		{
			_name = name;
			_columns = new ColumnInfoCollection();
			_supportsMandantColumn = supportsMandantColumn;
			_supportsTanColumn = supportsTanColumn;

			// ---- if not null, add column info
			if (columnInfoArray != null)
			{
				// Columns are added in array order, so a later column flagged as row version or
				// auto increment replaces an earlier one.
				foreach (ColumnInfo ci in columnInfoArray)
				{
					AddColumn(ci);
				}
			}
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Creates a <see cref="ColumnInfo"/> object and adds it to the list of connected columns.
		/// </summary>
		/// <param name="name">Name of the column.</param>
		/// <param name="ordinalPosition">The ordinal position.</param>
		/// <param name="isReadOnly">if set to <c>true</c> [is read only].</param>
		/// <param name="maxLength">Length of the max.</param>
		/// <param name="allowDBNull">if set to <c>true</c> [allow DB null].</param>
		/// <param name="isPrimaryKey">if set to <c>true</c> [is primary key].</param>
		/// <param name="isUserDefined">if set to <c>true</c> [is user defined].</param>
		/// <param name="isRowVersion">if set to <c>true</c> [is row version].</param>
		/// <param name="isTan">if set to <c>true</c> [is tan].</param>
		/// <param name="isMandant">if set to <c>true</c> [is mandant].</param>
		/// <param name="isAutoIncrement">if set to <c>true</c> [is auto increment].</param>
		/// <param name="isLong">if set to <c>true</c> [is long].</param>
		/// <param name="dataType">Type of the data.</param>
		public void AddColumn(string name, int ordinalPosition, bool isReadOnly, int maxLength, bool allowDBNull, bool isPrimaryKey, bool isUserDefined, bool isRowVersion, bool isTan, bool isMandant, bool isAutoIncrement, bool isLong, Type dataType)
		{
			AddColumn(name, ordinalPosition, isReadOnly, maxLength, allowDBNull, isPrimaryKey, isUserDefined, isRowVersion, isTan, isMandant, isAutoIncrement, isLong, dataType, false);
		}

        /// <summary>
        /// Creates a <see cref="ColumnInfo"/> object and adds it to the list of connected columns.
        /// </summary>
        /// <param name="name">Name of the column.</param>
        /// <param name="ordinalPosition">The ordinal position.</param>
        /// <param name="isReadOnly">if set to <c>true</c> [is read only].</param>
        /// <param name="maxLength">Length of the max.</param>
        /// <param name="allowDBNull">if set to <c>true</c> [allow DB null].</param>
        /// <param name="isPrimaryKey">if set to <c>true</c> [is primary key].</param>
        /// <param name="isUserDefined">if set to <c>true</c> [is user defined].</param>
        /// <param name="isRowVersion">if set to <c>true</c> [is row version].</param>
        /// <param name="isTan">if set to <c>true</c> [is tan].</param>
        /// <param name="isMandant">if set to <c>true</c> [is mandant].</param>
        /// <param name="isAutoIncrement">if set to <c>true</c> [is auto increment].</param>
        /// <param name="isLong">if set to <c>true</c> [is long].</param>
        /// <param name="dataType">Type of the data.</param>
        /// <param name="isMultiLine">if set to <c>true</c> [is multi line].</param>
        public void AddColumn(string name, int ordinalPosition, bool isReadOnly, int maxLength, bool allowDBNull, bool isPrimaryKey, bool isUserDefined, bool isRowVersion, bool isTan, bool isMandant, bool isAutoIncrement, bool isLong, Type dataType, bool isMultiLine)
		{
			AddColumn(new ColumnInfo(name, ordinalPosition, isReadOnly, maxLength, allowDBNull, isPrimaryKey, isUserDefined, isRowVersion, isTan, isMandant, isAutoIncrement, isLong, dataType, isMultiLine));
		}


		/// <summary>
		/// Adds a previously created <see cref="ColumnInfo"/> object to the list of connected columns.
		/// </summary>
		/// <param name="column">A previously created <see cref="ColumnInfo"/> object.</param>
		public void AddColumn(ColumnInfo column)
		{
			if (column == null)
			{
				throw DataExceptionManager.ArgumentNull("column");
			}

			// ---- copy new name (if no basecolumnname-property is filled)
			if (string.IsNullOrEmpty(column.BaseColumnName))
			{
				// Blank base names are filled in here, and this changes the caller's ColumnInfo
				// object in place.
				column.BaseColumnName = column.Name;
			}

			// ---- copy new tablename (if no basetablename-property is filled)
			if (string.IsNullOrEmpty(column.BaseTableName))
			{
				// The table name at the time of adding is used, so renaming the table through Name
				// later does not update columns already added.
				column.BaseTableName = Name;
			}

			// ---- primary key column found?
			if (column.IsPrimaryKey)
			{
				_primaryKeyColumns.Add(column);
			}

			// ---- user-defined column found?
			if (column.IsUserDefined)
			{
				_userDefinedColumns.Add(column);
			}

			// ---- tan column?
			if (column.IsTan && _supportsTanColumn)
			{
				_tanColumn = column;
			}

			// ---- mandant column?
			if (column.IsMandant && _supportsMandantColumn)
			{
				_mandantColumn = column;
			}

			// ---- rowversion column?
			if (column.IsRowVersion)
			{
				_rowVersionColumn = column;
			}

			// ---- autoincrement column?
			if (column.IsAutoIncrement)
			{
				_autoIncrementColumn = column;
			}

			// ---- settable column?
			if (!column.IsReadOnly)
			{
				_hasUpdateableColumns = true;
			}

			// Added to Columns last, after the column has been sorted into the special lists.
			_columns.Add(column);
		}

		#endregion

		#region ITableInfo Implementation

		/// <summary>
		/// Gets or sets the name of the database table.
		/// </summary>
		/// <value>The name of the table.</value>
		public string Name { get => _name; set => _name = value; }

		/// <summary>
		/// Specifies the columns of this table.
		/// </summary>
		/// <value>The columns of this table.</value>
		public ColumnInfoCollection Columns => _columns;

		/// <summary>
		/// Gets a list with all the primary key columns.
		/// </summary>
		/// <value>The primary key columns.</value>
		public ColumnInfoCollection PrimaryKeyColumns => _primaryKeyColumns;

		/// <summary>
		/// Gets a list with all the user defined columns.
		/// </summary>
		/// <value>The user defined columns.</value>
		public ColumnInfoCollection UserDefinedColumns => _userDefinedColumns;

		/// <summary>
		/// Gets or sets the mandant column.
		/// </summary>
		/// <value>The mandant column.</value>
		/// <exception cref="SharedExceptionMessageType.ExceptionNotSupported">If the mandant column is not specified on object creation.</exception>
		public ColumnInfo MandantColumn
		{
			get
			{
				// With support off the getter throws, while the setter below still stores the
				// value, so a stored value stays unreadable.
				if (_supportsMandantColumn)
				{
					return _mandantColumn;
				}

				throw DataExceptionManager.NotSupported(Properties.Resources.MandantInfoNotSupportedMessage);
			}

			set => _mandantColumn = value;
		}

		/// <summary>
		/// Gets or sets the row version column.
		/// </summary>
		/// <value>The row version column.</value>
		public ColumnInfo RowVersionColumn
		{
			get => _rowVersionColumn;
			set => _rowVersionColumn = value;
		}

		/// <summary>
		/// Gets or sets the tan column.
		/// </summary>
		/// <value>The tan column.</value>
		/// <exception cref="SharedExceptionMessageType.ExceptionNotSupported">If the tan column is not specified on object creation.</exception>
		public ColumnInfo TanColumn
		{
			get
			{
				// Same rule as for MandantColumn: the getter throws when tan support is off, but
				// the setter is still accepted.
				if (_supportsTanColumn)
				{
					return _tanColumn;
				}

				throw DataExceptionManager.NotSupported(Properties.Resources.TanInfoNotSupportedMessage);
			}

			set => _tanColumn = value;
		}
		 
		/// <summary>
		/// Gets or sets the auto increment column.
		/// </summary>
		/// <value>The auto increment column.</value>
		public ColumnInfo AutoIncrementColumn
		{
			get => _autoIncrementColumn;
			set => _autoIncrementColumn = value;
		}

		/// <summary>
		/// Specifies whether the table has columns that can be updated.
		/// </summary>
		/// <value><b>true</b> when updatable columns exist.</value>
		public bool HasUpdateableColumns => _hasUpdateableColumns;

		/// <summary>
		/// Specifies whether the table supports columns for MandantInfo handling. 
		/// </summary>
		/// <value><b>true</b> when columns are supported.</value>
		public bool SupportsMandantColumn => _supportsMandantColumn;

		/// <summary>
		/// Specifies whether the table supports columns for TanInfo handling. 
		/// </summary>
		/// <value><b>true</b> when columns are supported.</value> 
		public bool SupportsTanColumn => _supportsTanColumn;

		/// <summary>
		/// Gets the <see cref="DataUpdateConstraint"/> of this table.
		/// </summary>
		/// <remarks>This property determines the constraint used by a typical update statement.</remarks>
		/// <value>A <see cref="DataUpdateConstraint"/>.</value>
		public DataUpdateConstraint UpdateConstraint
		{
			get
			{
				// ---- if primary key available, use this for the update or delete
				if (_primaryKeyColumns.Count > 0)
				{
					return DataUpdateConstraint.ByPrimaryKey;
				}

				// ---- if rowversion we provide a baseline of optimistic concurrency
				if (_rowVersionColumn != null)
				{
					return DataUpdateConstraint.ByRowVersion;
				}

				return DataUpdateConstraint.NotUpdateable;
			}
		}

		/// <summary>
		/// Determines whether this instance has a complete primary key.
		/// </summary>
		/// <param name="tableInfoProvider">The table information provider.</param>
		/// <returns>
		///   <c>true</c> if this instance has a complete primary key; otherwise, <c>false</c>.
		/// </returns>
		public bool HasCompletePrimaryKey(ITableInfoProvider tableInfoProvider)
		{
			if (tableInfoProvider == null)
			{
				throw DataExceptionManager.ArgumentNull("tableInfoProvider");
			}

			// ---- get the table schema, that represents the full version in columns
			ITableInfo ti = tableInfoProvider.GetTableInfo(_name);

			// ---- compare actual size in schema with current pk count
			return (ti.PrimaryKeyColumns.Count == _primaryKeyColumns.Count);
		}

		#endregion
	}
}
