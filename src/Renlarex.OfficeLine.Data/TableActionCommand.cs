using System;
using System.Globalization;
using System.Linq;
using System.Text;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Provides methods and properties for aggregating table and db-record specific logic.
    /// </summary>
    public abstract class TableActionCommand
    {
        private IGenericDevice _device;
        private ITableInfo _tableInfo;
        private IQueryProvider _queryProvider;
        private IGenericCommand _command;
        private bool _allowEmptyStrings;

        private bool _hasClause;
        private int _batchIndex;
        private int _parameterIndex;
        private StringBuilder _clauseBuilder;

        /// <summary>
        /// Provides initial construction.
        /// </summary>
        /// <param name="device">The command device.</param>
        /// <param name="tableInfo">The table schema.</param>
        /// <param name="allowEmptyStrings">If true, allow zero length strings in place of nulls.</param>
        protected TableActionCommand(IGenericDevice device, ITableInfo tableInfo, bool allowEmptyStrings)
        {
            if (device == null)
            {
                throw DataExceptionManager.ArgumentNull("device");
            }

            if (tableInfo == null)
            {
                throw DataExceptionManager.ArgumentNull("tableInfo");
            }

            // A batch index of -1 marks a stand-alone command with its own command object, so its
            // parameter names carry no batch suffix.
            this.InitActionCommand(device, tableInfo, device.GenericConnection.CreateSqlStringCommand(), -1, allowEmptyStrings);
        }

        /// <summary>
        /// Provides batch construction.
        /// </summary>
        /// <param name="device">The command device.</param>
        /// <param name="tableInfo">The table schema.</param>
        /// <param name="command">The command object.</param>
        /// <param name="batchIndex">Current index of the batch.</param>
        /// <param name="allowEmptyStrings">If true, allow zero length strings in place of nulls.</param>
        protected TableActionCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex, bool allowEmptyStrings)
        {
            if (device == null)
            {
                throw DataExceptionManager.ArgumentNull("device");
            }

            if (tableInfo == null)
            {
                throw DataExceptionManager.ArgumentNull("tableInfo");
            }

            this.InitActionCommand(device, tableInfo, command, batchIndex, allowEmptyStrings);
        }

        private void InitActionCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex, bool allowEmptyStrings)
        {
            _device = device;
            _tableInfo = tableInfo;
            _queryProvider = device.QueryProvider;
            _command = command;
            _allowEmptyStrings = allowEmptyStrings;

            // The flags are OR-ed in rather than assigned, so flags already set on a shared batch
            // command are kept.
            _command.Behaviour |= GenericCommandBehaviour.NoQueryFilterRequired;
            _command.Behaviour |= GenericCommandBehaviour.EmptyStringsAllowed;

            _batchIndex = batchIndex;
            _parameterIndex = 0;

            _clauseBuilder = new StringBuilder();
        }

        /// <summary>
        /// Acquires device.
        /// </summary>
        protected IGenericDevice Device
        {
            get { return _device; }
        }

        /// <summary>
        /// Acquires table schema.
        /// </summary>
        protected ITableInfo TableInfo
        {
            get { return _tableInfo; }
        }

        /// <summary>
        /// acquires query provider.
        /// </summary>
        protected IQueryProvider QueryProvider
        {
            get { return _queryProvider; }
        }

        /// <summary>
        /// Acquires 'has where clause' flag.
        /// </summary>
        protected bool HasWhereClause
        {
            get { return _hasClause; }
        }

        /// <summary>
        /// Acquires where clause.
        /// </summary>
        protected string WhereClause
        {
            get { return _clauseBuilder.ToString(); }
        }

        /// <summary>
        /// Acquires command.
        /// </summary>
        protected IGenericCommand Command
        {
            get { return _command; }
        }

        /// <summary>
        /// Acquires next parameter name.
        /// </summary>
        protected string NextParamterName
        {
            get
            {
                // Each call consumes a number, so reading this property twice gives two different
                // names. The count restarts at 0 for every command. In a batch, the
                // "_<batchIndex>" suffix keeps names unique on the shared command object. For
                // example, the third parameter of batch member 2 is "p3_2", and of a stand-alone
                // command it is "p3".
                string paramName = "p" + (++_parameterIndex).ToString(CultureInfo.InvariantCulture);
                return (_batchIndex == -1) ? paramName : String.Format(CultureInfo.InvariantCulture, "{0}_{1}", paramName, _batchIndex);
            }
        }

        /// <summary>
        /// Insert PK prameter in where clause.
        /// </summary>
        protected void AddClauseAnd()
        {
            // The first clause only sets the flag, and every later clause is prefixed with " AND
            // ". Every clause builder calls this before appending, so no leading or doubled AND
            // appears.
            if (_hasClause)
            {
                _clauseBuilder.Append(" AND ");
            }
            else
            {
                _hasClause = true;
            }
        }

        /// <summary>
        /// Applied in GetCommandText to the underlying schema of the current table.
        /// </summary>
        /// <returns>The SQL command text.</returns>
        protected internal abstract string GetCommandText();

        #region WhereClause

        /// <summary>
        /// Add a comparison clause to the where clause.
        /// </summary>
        /// <param name="name">The schema field name of the table.</param>
        /// <param name="value">The value to compare with.</param>
        /// <param name="comparisonType">The logical comparison to use.</param>
        protected virtual void AddClause(string name, object value, ClauseParameterComparisonType comparisonType)
        {
            this.AddClause(_tableInfo.Columns[name], value, comparisonType);
        }

        /// <summary>
        /// Add a comparison clause to the where clause.
        /// </summary>
        /// <param name="column">Part of the table object model.</param>
        /// <param name="value">The value to compare with.</param>
        /// <param name="comparisonType">The logical comparison to use.</param>
        protected virtual void AddClause(ColumnInfo column, object value, ClauseParameterComparisonType comparisonType)
        {
            this.AddClauseAnd();

            // "= NULL" never matches in SQL, so a null or DBNull value becomes a null test and
            // adds no parameter. Only Equals gives IS NULL; every other comparison type, including
            // ordering and LIKE, gives IS NOT NULL.
            if (value == null || value == System.DBNull.Value)
            {
                _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(column.BaseColumnName));

                if (comparisonType == ClauseParameterComparisonType.Equals)
                {
                    _clauseBuilder.Append(" IS NULL");
                }
                else
                {
                    _clauseBuilder.Append(" IS NOT NULL");
                }
            }
            else
            {
                this.AppendClause(column, value, comparisonType);
            }
        }
        
        /// <summary>
        /// Add a between comparison clause to the where clause.
        /// </summary>
        /// <param name="name">The schema field name of the table.</param>
        /// <param name="value1">The value to compare with.</param>
        /// <param name="value2">The value to compare with.</param>
        /// <param name="comparisonType">The logical comparison to use.</param>
        protected virtual void AddClauseBetween(string name, object value1, object value2, ClauseParameterComparisonType comparisonType)
        {
            AddClauseBetween(_tableInfo.Columns[name], value1, value2, comparisonType);
        }

        /// <summary>
        /// Add a between comparison clause to the where clause.
        /// </summary>
        /// <param name="column">Part of the table object model.</param>
        /// <param name="value1">The value to compare with.</param>
        /// <param name="value2">The value to compare with.</param>
        /// <param name="comparisonType">The logical comparison to use.</param>
        protected virtual void AddClauseBetween(ColumnInfo column, object value1, object value2, ClauseParameterComparisonType comparisonType)
        {
            AddClauseAnd();

            // If either bound is null or DBNull, no range is built. Between becomes IS NULL and
            // any other type becomes IS NOT NULL, and neither adds a parameter.
            if (value1 == null || value1 == System.DBNull.Value ||
                value2 == null || value2 == System.DBNull.Value)
            {
                _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(column.BaseColumnName));

                if (comparisonType == ClauseParameterComparisonType.Between)
                {
                    _clauseBuilder.Append(" IS NULL");
                }
                else
                {
                    _clauseBuilder.Append(" IS NOT NULL");
                }
            }
            else
            {
                AppendClauseBetween(column, value1, value2, comparisonType);
            }
        }

        /// <summary>
        /// Add identity select clause to the where clause.
        /// </summary>
        protected virtual void AddIdentitySelectClause()
        {
            AddClauseAnd();

            // No parameter is used here: the provider's identity expression is appended as SQL
            // text after "=".
            _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(_tableInfo.AutoIncrementColumn.BaseColumnName));
            _clauseBuilder.Append(ComparisonOperatorToSql(ClauseParameterComparisonType.Equals));
            _clauseBuilder.Append(_queryProvider.IdentitySelectStatement);
        }

        /// <summary>
        /// Default concurrency where clause builder.
        /// </summary>
        /// <param name="column">Part of the table object model.</param>
        /// <param name="newValue">The new value of the column.</param>
        /// <param name="oldValue">The original value of the column.</param>
        protected virtual void AddConcurrencyClause(ColumnInfo column, object newValue, object oldValue)
        {
            this.AddClauseAnd();
            
            // With no original value the row must still hold null, and the new value is not
            // checked. Otherwise the row matches if it holds either the original or the new value.
            // The parentheses keep the OR from binding to the neighbouring AND clauses. This
            // branch uses two parameter names.
            if (oldValue == null || oldValue == System.DBNull.Value)
            {
                _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(column.BaseColumnName));
                _clauseBuilder.Append(" IS NULL");
            }
            else
            {
                _clauseBuilder.Append("( ");
                this.AppendClause(column, oldValue, ClauseParameterComparisonType.Equals);
                _clauseBuilder.Append(" OR ");
                this.AppendClause(column, newValue, ClauseParameterComparisonType.Equals);
                _clauseBuilder.Append(" ) ");
            }
        }

        private void AppendClause(ColumnInfo column, object value, ClauseParameterComparisonType comparisonType)
        {
            // The same name goes into the SQL text and into the parameter, so they always match.
            string name = this.NextParamterName;

            _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(column.BaseColumnName));
            _clauseBuilder.Append(ComparisonOperatorToSql(comparisonType));
            _clauseBuilder.Append(GenericCommand.GetParameterName(name));

            _command.AppendInParameter(name, column.DataType, value);
        }

        private void AppendClauseBetween(ColumnInfo column, object value1, object value2, ClauseParameterComparisonType comparisonType)
        {
            // BETWEEN takes two parameter names, for example p1 and p2, giving "field BETWEEN p1
            // AND p2" in parameter form.
            string name = this.NextParamterName;

            _clauseBuilder.Append(_queryProvider.CreateSaveFieldName(column.BaseColumnName));
            _clauseBuilder.Append(ComparisonOperatorToSql(comparisonType));
            _clauseBuilder.Append(GenericCommand.GetParameterName(name));
            _command.AppendInParameter(name, column.DataType, value1);

            name = this.NextParamterName;
            // This AND is part of the BETWEEN syntax, not a clause separator, so it does not go
            // through AddClauseAnd.
            _clauseBuilder.Append(" AND ");
            _clauseBuilder.Append(GenericCommand.GetParameterName(name));
            
            _command.AppendInParameter(name, column.DataType, value2);
        }

        #endregion

        /// <summary>
        /// Creates an initialized command ready for execution.
        /// </summary>
        /// <returns>A configured command object.</returns>
        public IGenericCommand CreateCommand()
        {
            // The text is rebuilt from the current clauses on every call. On a shared batch
            // command this replaces the text with this command's text only.
            _command.CommandText = this.GetCommandText();

            return _command;
        }

        /// <summary>
        /// Appends an 'in' parameter to the underlying generic command.
        /// </summary>
        /// <param name="name">Name of the value.</param>
        /// <param name="value">Value associated with named parameter.</param>
        protected void AppendInParameter(string name, object value)
        {
            // The parameter takes the column name unchanged, without the numbering or batch suffix
            // from NextParamterName. The name must also be a key of the table's columns.
            _command.AppendInParameter(name, _tableInfo.Columns[name].DataType, value);
        }

        /// <summary>
        /// Formats specified parameter value, based on active flags of the command.
        /// </summary>
        /// <param name="column">Table schema information.</param>
        /// <param name="value">The value to format.</param>
        /// <returns>Null for an empty string in a nullable string column when empty strings are not allowed; otherwise the value.</returns>
        protected object FormatParameterValue(ColumnInfo column, object value)
        {
            if (column == null)
            {
                throw DataExceptionManager.ArgumentNull("column");
            }

            // Null is returned only when all of these hold: a string column, empty strings not
            // allowed, a nullable column, and a non-null value whose string form is empty. A
            // non-nullable column keeps "", and null passes through.
            if (column.DataType == typeof(string) && !_allowEmptyStrings && column.AllowDBNull && value != null && String.IsNullOrEmpty(ConversionHelper.ToString(value)))
            {
                return null;
            }

            return value;
        }

        #region static members

        /// <summary>
        /// Boilerplate utility function.
        /// </summary>
        /// <param name="comparisonType">ClauseParameterComparisonType to convert.</param>
        /// <returns>SQL operator equivilent.</returns>
        public static string ComparisonOperatorToSql(ClauseParameterComparisonType comparisonType)
        {
            switch (comparisonType)
            {
                // Symbolic operators carry no spaces, while word operators are padded so they do
                // not run into the field or parameter name.
                case ClauseParameterComparisonType.Equals: return "=";
                case ClauseParameterComparisonType.NotEquals: return "<>";
                case ClauseParameterComparisonType.GreaterThen: return ">";
                case ClauseParameterComparisonType.LessThen: return "<";
                case ClauseParameterComparisonType.GreaterOrEqals: return ">=";
                case ClauseParameterComparisonType.LessOrEqals: return "<=";
                case ClauseParameterComparisonType.Like: return " LIKE ";
                case ClauseParameterComparisonType.NotLike: return " NOT LIKE ";
                case ClauseParameterComparisonType.Between: return " BETWEEN ";
                case ClauseParameterComparisonType.NotBetween: return " NOT BETWEEN ";
            }

            // Any value not listed falls back to equality.
            return "=";
        }

        /// <summary>
        /// Boilerplate utility function.
        /// </summary>
        /// <param name="orderByType">SortOrder to convert.</param>
        /// <returns>SQL equivilent.</returns>
        public static string OrderByOperatorToSql(OrderByParameterType orderByType)
        {
            switch (orderByType)
            {
                case OrderByParameterType.Ascending: return "ASC";
                case OrderByParameterType.Descending: return "DESC";
            }

            // Any value not listed falls back to ascending.
            return "ASC";
        }

        #endregion
    }
}
