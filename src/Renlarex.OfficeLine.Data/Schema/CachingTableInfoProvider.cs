namespace Renlarex.OfficeLine.Data.Schema
{
	using Renlarex.Core.Tools;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Shared.Data;

	/// <summary>
	/// Caching TableInfoProvider to decrease repeated schema queries and improve performance.
	/// </summary>
	/// <remarks>Decorator.</remarks>
	public class CachingTableInfoProvider : ISchemaInfoProvider, ITableInfoProvider
	{
		#region Private Fields

		private ITableInfoProvider _tableInfoProvider;
		private SimpleObjectCache<ITableInfo> _cachingMechanism;

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="CachingTableInfoProvider"/> class.
		/// </summary>
		/// <param name="tableInfoProvider">The TableInfoProvider.</param>
		public CachingTableInfoProvider(ITableInfoProvider tableInfoProvider)
		{
			_tableInfoProvider = tableInfoProvider;

			// ---- create cache
			_cachingMechanism = new SimpleObjectCache<ITableInfo>();
		}

		#endregion

		#region ISchemaInfoProvider/ITableInfoProvider Implementation

		/// <summary>
		/// Gets a <see cref="ITableInfo"/> object that contains information about the specified table.
		/// </summary>
		/// <param name="tableName">The name of the table to analyze.</param>
		/// <returns>A <see cref="ITableInfo"/> object that contains information about the specified table.</returns>
		public ITableInfo GetTableInfo(string tableName)
		{
			// A null result from the wrapped provider is cached too, so the wrapped provider is
			// asked only once per distinct table name.
			ITableInfo ti;

			// ---- check if cached
			if (!_cachingMechanism.TryGetValue(tableName, out ti))
			{
				// ---- try to get by original way
				ti = _tableInfoProvider.GetTableInfo(tableName);

				// ---- add to cache
				_cachingMechanism.Add(tableName, ti);
			}

			// Every caller gets the same cached instance, so changes made to it through AddColumn
			// or the setters are seen by all later callers.
			return ti;
		}

		#endregion

		#region ISchemaInfoProvider Implementation

		/// <summary>
		/// Gets the defined size of a column.
		/// </summary>
		/// <param name="tableName">Name of the table.</param>
		/// <param name="columnName">Name of the column.</param>
		/// <returns>The maximum length of the column. If the table or column is not found, 0 is returned.</returns>
		public int GetDefinedColumnSize(string tableName, string columnName)
		{
			ITableInfo ti = GetTableInfo(tableName);

			// A null table info counts as "not found" and yields 0, and so does an unknown column
			// name.
			if (ti == null)
			{
				return 0;
			}

			ColumnInfo ci = ti.Columns.TryGetItem(columnName);

			if (ci == null)
			{
				return 0;
			}

			return ci.MaxLength;
		}

		/// <summary>
		/// Retrieves the defined size of a column.
		/// </summary>
		/// <param name="tableName">Name of the table.</param>
		/// <param name="columnName">Name of the column.</param>
		/// <returns>Returns the size. If not found, 0 is returned.</returns>
		public int TryGetDefinedColumnSize(string tableName, string columnName)
		{
			// Any exception from the lookup, including one from the wrapped provider, is turned
			// into 0, so callers cannot tell a failure from a missing column.
			try
			{
				return GetDefinedColumnSize(tableName, columnName);
			}
			catch
			{
				// ---- return 0 (if things are not correct)
				return 0;
			}
		}

		#endregion
	}
}
