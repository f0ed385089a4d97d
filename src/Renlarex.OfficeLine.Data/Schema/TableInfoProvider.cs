namespace Renlarex.OfficeLine.Data.Schema
{
	using System;
	using System.Globalization;
	using Renlarex.OfficeLine.Shared.Data;

	/// <summary>
	/// A class that provides database table information.
	/// </summary>
	public class TableInfoProvider : ITableInfoProvider
	{
		#region Private Fields

		IGenericDevice _device;

		#endregion

		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="TableInfoProvider"/> class.
		/// </summary>
		/// <param name="device">A <see cref="IGenericDevice"/> object.</param>
		public TableInfoProvider(IGenericDevice device)
		{
			_device = device;
		}

		#endregion

		#region ITableInfoProvider Implementation

		/// <summary>
		/// Gets a <see cref="TableInfo"/> object that contains information about the specified table.
		/// </summary>
		/// <param name="tableName">The name of the table to analyze.</param>
		/// <returns>A <see cref="ITableInfo"/> object that contains information about the specified table.</returns>
		public ITableInfo GetTableInfo(string tableName)
		{
			if (string.IsNullOrEmpty(tableName))
			{
				throw DataExceptionManager.ArgumentNull("tableName");
			}

			// WHERE 0=1 returns no rows but still gives the result schema, so only column metadata
			// is read.
			using (IGenericReader dr = _device.GenericConnection.CreateSqlStringCommand(string.Format(CultureInfo.InvariantCulture, "SELECT * FROM {0} WHERE 0=1", QuoteTableName(tableName))).ExecuteReader(GenericReaderBehaviour.SchemaInfo))
			{
				// Tan and mandant support are always off here, so TanColumn and MandantColumn on
				// the result throw.
				return new TableInfo(tableName, false, false, dr.GetColumnInfo());
			}
		}

		#endregion

		#region Private Methods

		/// <summary>
		/// Quotes each part of a (possibly qualified) table name as a bracketed identifier.
		/// </summary>
		/// <param name="tableName">The table name.</param>
		/// <returns>The quoted table name.</returns>
		private static string QuoteTableName(string tableName)
		{
			// A dot inside a bracketed part is also split on, so "[a.b]" becomes the two parts
			// "[a" and "b]".
			string[] parts = tableName.Split('.');

			for (int i = 0; i < parts.Length; i++)
			{
				string part = parts[i].Trim();

				// Empty parts stay empty so that "db..table" keeps its double dot.
				if (part.Length == 0)
				{
					parts[i] = part;
					continue;
				}

				// ---- remove existing brackets
				if (part.Length >= 2 && part.StartsWith("[", StringComparison.Ordinal) && part.EndsWith("]", StringComparison.Ordinal))
				{
					// Brackets and escaping are removed first so they are not applied twice. For
					// example, "[x]]y]" becomes "x]y" and then "[x]]y]" again.
					part = part.Substring(1, part.Length - 2).Replace("]]", "]");
				}

				parts[i] = "[" + part.Replace("]", "]]") + "]";
			}

			return string.Join(".", parts);
		}

		#endregion

	}
}
