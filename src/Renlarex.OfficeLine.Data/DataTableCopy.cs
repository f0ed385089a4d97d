/*
 * Copies rows from one table into another through the device's generic commands. Execute reads
 * schema information for both tables and builds an ordered set of copy definitions, one per
 * writable target column, each either read from the source or given a fixed value. It then builds
 * a SELECT over the non-fixed columns and a parameterized INSERT over all of them, and runs the
 * insert once per source row. The order of the definitions sets the INSERT column list, its
 * parameters and the values array, so all three stay aligned.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.Text;

using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides the ability to make copies of specific values between data tables.
	/// </summary>
	public class DataTableCopy
	{
		/// <summary>
		/// Supplies both the schema information and the connection that creates the read and insert
		/// commands.
		/// </summary>
		private readonly IGenericDevice _device;
		/// <summary>
		/// Replaced on every Execute call and read by GetValues for each row, so it holds the
		/// formatter of the copy that is running now.
		/// </summary>
		private IDataValueFormatter _valueFormatter;

		/// <summary>
		/// Create and initialize a new <see cref="DataTableCopy"/> by a device.
		/// </summary>
		public DataTableCopy(IGenericDevice device)
		{
			_device = device;
		}

		/// <summary>
		/// Copy values from tables and creates objects.
		/// </summary>
		/// <param name="item">Item to be copied.</param>
		/// <returns>Number of copied items.</returns>
		public int Execute(DataTableCopyItem item)
		{
			// The default copy skips user-defined source columns and passes values through without
			// a formatter.
			return Execute(item, DataTableCopyOptions.IgnoreUserDefinedFields, null);
		}

		/// <summary>
		/// Copy values from tables and creates objects.
		/// </summary>
		/// <param name="item">Item to be copied.</param>
		/// <param name="options">Options for the copy.</param>
		/// <param name="valueFormatter">The value formatter for copying values to the target columns.</param>
		/// <returns>Number of copied items.</returns>
		/// <remarks>See <see cref="DataTableCopyOptions"/> for an explanation about each option value.</remarks>
		public int Execute(DataTableCopyItem item, DataTableCopyOptions options, IDataValueFormatter valueFormatter)
		{
			if (item == null) {
				throw DataExceptionManager.ArgumentNull("item");
			}
			_valueFormatter = valueFormatter;
			int retCount = 0;
			ITableInfo sourceTableInfo = _device.SchemaInfoProvider.GetTableInfo(item.SourceTableName);
			ITableInfo targetTableInfo = _device.SchemaInfoProvider.GetTableInfo(item.TargetTableName);
			// When no column qualifies and there are no usable fixed values, the method returns 0
			// without creating or running any command.
			DataCopyDefinitionCollection definitions = GetDataCopyDefinition(item, options, sourceTableInfo, targetTableInfo);
			if (definitions.Count == 0) {
				return retCount;
			}

			// Creates the source (read) command
			IGenericCommand readCommand = _device.GenericConnection.CreateSqlStringCommand();
			// The SELECT lists only the non-fixed columns. SourceClause is either empty or already
			// begins with a space and WHERE, so it can be appended directly.
			readCommand.CommandText = GetSourceQuery(item, definitions.SourceQueryFields);

			// Creates the destination (insert) command
			IGenericCommand insertCommand = CreateInsertCommand(definitions, item);
			// Behaviour is assigned first and the empty-string flag is ORed in afterwards, so both
			// flags can be set together.
			insertCommand.Behaviour = GenericCommandBehaviour.NoQueryFilterRequired; //Inserts does not require ChangeQueries
			if ((options & DataTableCopyOptions.AllowEmptyStrings) == DataTableCopyOptions.AllowEmptyStrings) {
				insertCommand.Behaviour |= GenericCommandBehaviour.EmptyStringsAllowed;
			}

			using (IGenericReader reader = readCommand.ExecuteReader(GenericReaderBehaviour.ReadAllExpected | GenericReaderBehaviour.SingleResult)) {
				while (reader.Read()) {
					// The count is the sum of what each insert reports, not the number of rows
					// read. For example, three source rows that each report 1 give 3.
					retCount += insertCommand.ExecuteNonQuery(GetValues(definitions, reader));
				}
			}
			return retCount;
		}

		private static DataCopyDefinitionCollection GetDataCopyDefinition(DataTableCopyItem item, DataTableCopyOptions options, ITableInfo sourceTableInfo,
			ITableInfo targetTableInfo)
		{
			DataCopyDefinitionCollection definitions = new DataCopyDefinitionCollection();
			// With no SourceFields, every valid source column is a candidate. Otherwise only the
			// listed names are used, and names missing from the source table are skipped.
			if (item.SourceFields == null || item.SourceFields.Length == 0) {
				foreach (ColumnInfo column in sourceTableInfo.Columns) {
					// SourceField:
					if (ValidateSourceColumn(column, options)) {
						// TargetField:
						ColumnInfo targetColumn = targetTableInfo.Columns.TryGetItem(column.BaseColumnName);
						if (ValidateTargetColumn(targetColumn)) {
							// KeyedCollection.Add throws ArgumentException if the key is already
							// present, for example when SourceFields lists the same name twice.
							definitions.Add(new DataCopyDefinition(targetColumn));
						}
					}
				}
			}
			else {
				foreach (string sourceColumName in item.SourceFields) {
					ColumnInfo sourceColumn = sourceTableInfo.Columns.TryGetItem(sourceColumName);
					// SourceField:
					if (ValidateSourceColumn(sourceColumn, options)) {
						// TargetField:
						ColumnInfo targetColumn = targetTableInfo.Columns.TryGetItem(sourceColumName);
						if (ValidateTargetColumn(targetColumn)) {
							definitions.Add(new DataCopyDefinition(targetColumn));
						}
					}
				}
			}

			// FixedValues:
			foreach (KeyValuePair<string, object> fixedValue in item.FixedValues) {
				// A fixed value for a column that is already selected turns it into a fixed
				// column, so it drops out of the SELECT and the source value is not used.
				if (definitions.Contains(fixedValue.Key)) {
					definitions[fixedValue.Key].SetFixedValue(fixedValue.Value);
				}
				else {
					// A fixed value may also target a column that is not read from the source, as
					// long as that target column is writable.
					ColumnInfo targetColumn = targetTableInfo.Columns.TryGetItem(fixedValue.Key);
					if (ValidateTargetColumn(targetColumn)) {
						definitions.Add(new DataCopyDefinition(targetColumn, fixedValue.Value));
					}
				}
			}
			return definitions;
		}

		/// <summary>
		/// Auto-increment and row-version columns are never read. User-defined columns are skipped
		/// only when the IgnoreUserDefinedFields flag is set.
		/// </summary>
		private static bool ValidateSourceColumn(ColumnInfo sourceColumn, DataTableCopyOptions options)
		{
			if (sourceColumn == null) {
				return false;
			}
			if (sourceColumn.IsAutoIncrement || sourceColumn.IsRowVersion) {
				return false;
			}
			if (sourceColumn.IsUserDefined && (options & DataTableCopyOptions.IgnoreUserDefinedFields) == DataTableCopyOptions.IgnoreUserDefinedFields) {
				return false;
			}
			return true;
		}

		/// <summary>
		/// A missing, read-only, auto-increment or row-version target column cannot receive values.
		/// </summary>
		private static bool ValidateTargetColumn(ColumnInfo targetColumn)
		{
			if (targetColumn == null) {
				return false;
			}
			if (targetColumn.IsReadOnly || targetColumn.IsAutoIncrement || targetColumn.IsRowVersion) {
				return false;
			}
			return true;
		}

		#region Helper-Methods

		private static string GetSourceQuery(DataTableCopyItem item, string fieldList)
		{
			// For example, fields "A,B", table T and clause " WHERE X=1" give "SELECT A,B FROM T
			// WHERE X=1".
			string sqlStatement = string.Format(CultureInfo.InvariantCulture, "SELECT {0} FROM {1}{2}",
				fieldList, item.SourceTableName, item.SourceClause);
			return sqlStatement;
		}

		private IGenericCommand CreateInsertCommand(DataCopyDefinitionCollection definitions, DataTableCopyItem item)
		{
			bool setDelimiter = false;
			System.Text.StringBuilder fieldList = new System.Text.StringBuilder();
			System.Text.StringBuilder parametersList = new System.Text.StringBuilder();

			IGenericCommand command = _device.GenericConnection.CreateSqlStringCommand();
			for (int i = 0, count = definitions.Count; i < count; i++) {
				if (setDelimiter) {
					fieldList.Append(", ");
					parametersList.Append(", ");
				} else {
					setDelimiter = true;
				}
				DataCopyDefinition definition = definitions[i];
				fieldList.Append(definition.FieldName);
				// Each parameter takes its name from GetParameterName and its type from the target
				// column, in definition order. GetValues fills its array in the same order.
				parametersList.Append(GenericCommand.GetParameterName(definition.FieldName));
				command.AppendInParameter(definition.FieldName, definition.TargetColumn.DataType);
			}
			// Only the table name is bracketed. For example, table T with fields A and B gives
			// "INSERT INTO [T] (A, B) VALUES (" followed by the two parameter names.
			command.CommandText = string.Format(CultureInfo.InvariantCulture, "INSERT INTO [{0}] ({1}) VALUES ({2})", 
				item.TargetTableName, fieldList, parametersList);
			
			return command;
		}

		private object[] GetValues(DataCopyDefinitionCollection definitions, IGenericReader reader)
		{
			object[] values = new object[definitions.Count];
			for (int i = 0, count = definitions.Count; i < count; i++) {
				if (definitions[i].IsFixed) {
					values[i] = definitions[i].FixedValue;
				}
				else {
					// The value is read by the target's base name, which is also the name the
					// SELECT used for this column.
					values[i] = reader.GetValue(definitions[i].FieldName);
				}
				if (_valueFormatter != null) {
					// The formatter also applies to fixed values, converting them for the target
					// column's data type.
					values[i] = _valueFormatter.FormatValue(definitions[i].TargetColumn, values[i]);
				}
			}
			return values;
		}
		#endregion

		/// <summary>
		/// Describes one target column: either it is filled from the source row, or it receives the
		/// same fixed value for every row.
		/// </summary>
		private class DataCopyDefinition
		{
			private bool _isFixed;
			public object _fixedValue;
			public ColumnInfo TargetColumn;

			public DataCopyDefinition(ColumnInfo column)
			{
				TargetColumn = column;
			}

			public DataCopyDefinition(ColumnInfo column, object fixedValue)
				: this(column)
			{
				SetFixedValue(fixedValue);
			}

			/// <summary>
			/// The column is marked fixed even when the value is null.
			/// </summary>
			public void SetFixedValue(object fixedValue)
			{
				_isFixed = true;
				_fixedValue = fixedValue;
			}

			/// <summary>
			/// This one name serves as the collection key, the SELECT column, the INSERT column and
			/// the parameter name.
			/// </summary>
			public string FieldName
			{
				get {
					return TargetColumn.BaseColumnName;
				}
			}

			public bool IsFixed
			{
				get {
					return _isFixed;
				}
			}
			public object FixedValue
			{
				get {
					return _fixedValue;
				}
			}
		}

		private class DataCopyDefinitionCollection : System.Collections.ObjectModel.KeyedCollection<string, DataCopyDefinition>
		{
			protected override string GetKeyForItem(DataCopyDefinition item)
			{
				return item.FieldName;
			}

			/// <summary>
			/// Builds the comma-separated list of non-fixed fields in collection order. For
			/// example, A (read), B (fixed) and C (read) give "A,C".
			/// </summary>
			public string SourceQueryFields
			{
				get {
					StringBuilder fields = new StringBuilder();
					for (int i = 0, count = this.Count; i < count; i++) {
						if (!this[i].IsFixed) {
							if (fields.Length > 0) {
								fields.Append(",");
							}
							fields.Append(this[i].FieldName);
						}
					}
					return fields.ToString();
				}
			}
		}		
	}
}
