using System.Globalization;
using System.Text;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Accepts actions to operate on a specific table via <b>SQL </b>update commands.
    /// </summary>
    public class TableUpdateCommand : TableActionCommand
    {
        #region Constructors

        /// <summary>
        /// Initialize a new instance of the <see cref="TableUpdateCommand"/>.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the update command.</param>
        public TableUpdateCommand(IGenericDevice device, ITableInfo tableInfo) :
            base(device, tableInfo, false)
        {
            Initialize();
        }

        /// <summary>
        /// Initialize a new instance of the <see cref="TableUpdateCommand"/>.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the update command.</param>
        /// <param name="allowEmptyStrings">Flag to specify wether empty strings are allowed.  If
        /// this flag is true, empty strings that in <see cref="AddValue(string,object)"/>,
        /// <see cref="AddClause(string,object,ClauseParameterComparisonType)"/> and
        /// <see cref="AddClauseBetween(string,object,object,ClauseParameterComparisonType)"/> are
        /// formatted as <b>NULL</b>; otherwise, they are formatted as an empty string <b>''</b>.</param>
        public TableUpdateCommand(IGenericDevice device, ITableInfo tableInfo, bool allowEmptyStrings) :
            base(device, tableInfo, allowEmptyStrings)
        {
            Initialize();
        }

        /// <summary>
        /// Instantiate a new instance of the <see cref="TableUpdateCommand"/> class.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the update command.</param>
        /// <param name="command">A command used to appended in-parameters.</param>
        /// <param name="batchIndex">The batch index of command.</param>
        /// <param name="allowEmptyStrings">Flag to specify wether empty strings are allowed.  If
        /// this flag is true, empty strings that in <see cref="AddValue(string,object)"/>,
        /// <see cref="AddClause(string,object,ClauseParameterComparisonType)"/> and
        /// <see cref="AddClauseBetween(string,object,object,ClauseParameterComparisonType)"/> are
        /// formatted as <b>NULL</b>; otherwise, they are formatted as an empty string <b>''</b>.</param>
        protected internal TableUpdateCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex, bool allowEmptyStrings) :
            base(device, tableInfo, command, batchIndex, allowEmptyStrings)
        {
            Initialize();
        }

        /// <summary>
        /// Instantiate a new instance of the <see cref="TableUpdateCommand"/> class.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the update command.</param>
        /// <param name="command">A command used to appended in-parameters.</param>
        /// <param name="batchIndex">The batch index of command.</param>
        protected internal TableUpdateCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex) :
            base(device, tableInfo, command, batchIndex, false)
        {
            Initialize();
        }
        #endregion Constructors

        #region Overridden Methods

        private void Initialize()
        {
            _valuesBuilder = new StringBuilder();
        }

        /// <summary>
        /// Adds column/value pairs to be updated in the table.
        /// </summary>
        /// <param name="name">The name of the column to the be updated.</param>
        /// <param name="value">The value that will be assigned to the column specified by <paramref name="name"/>.</param>
        /// <remarks><para>It is preferred to use the <see cref="AddValue(ColumnInfo,object)"/> method for better performance.</para></remarks>
        public void AddValue(string name, object value)
        {
            AddValue(TableInfo.Columns[name], value);
        }

        /// <summary>
        /// Adds column/value pairs to be updated in the table.
        /// </summary>		
        /// <param name="column">The column to be updated.</param>
        /// <param name="value">The value to be formatted and then assigned to <paramref name="column"/>.</param>
        public void AddValue(ColumnInfo column, object value)
        {
            if (column == null)
            {
                throw DataExceptionManager.ArgumentNull("column");
            }

            // The SET list is comma-separated, and the first assignment has no leading separator.
            if (_hasValues)
            {
                _valuesBuilder.Append(", ");
            }
            else
            {
                _hasValues = true;
            }

            // The same parameter name is used in the SET text and for the bound in-parameter, so
            // the two stay paired.
            string parameterName = NextParamterName;

            // This gives "Name=@p0, Qty=@p1"; the exact placeholder form comes from
            // GetParameterName.
            _valuesBuilder.Append(QueryProvider.CreateSaveFieldName(column.BaseColumnName));
            _valuesBuilder.Append("=");
            _valuesBuilder.Append(GenericCommand.GetParameterName(parameterName));
            Command.AppendInParameter(parameterName, column.DataType, FormatParameterValue(column, value));
        }

        /// <summary>
        /// Adds column/value pairs to be updated in the table and used as part of the where clause.
        /// </summary>
        /// <param name="column">The column to use as part of the where clause.</param>
        /// <param name="oldValue">The value to be formatted and then used as part of the where clause.</param>
        /// <param name="newValue">The value to be formatted and then assigned to <paramref name="column"/>.</param>
        public void AddConcurrencyClause(ColumnInfo column, object newValue, object oldValue)
        {
            // The concurrency clause pairs a new value with an old one, so the row is matched on
            // its previous value in the WHERE text.
            base.AddConcurrencyClause(column, newValue, oldValue);
        }

        /// <summary>
        /// Adds column/value pairs to be updated in the table and used as part of the where clause.  If this is the
        /// first value to be added to the where clause, then it will exclude the "AND" preceding keyword.
        /// </summary>
        /// <param name="name">The name of the column to use as part of the where clause.</param>
        /// <param name="value">The value to be formatted and then used as part of the where clause.</param>
        /// <param name="comparisonType">A <b>string</b> SQL specific comparison type.</param>
        /// <remarks><para>All calls to the <c>AddClause</c> method will be exclusively <b>AND</b>  within the
        /// where clause.  Adding columns one at a time yeild as slighty faster performance because no
        /// formatting will have to take place on the value.</para></remarks>
        public void AddClause(string name, object value, ClauseParameterComparisonType comparisonType)
        {
            // This delegates to the base, which keeps one WHERE clause for the command and joins
            // the parts with AND.
            base.AddClause(name, value, comparisonType);
        }

        /// <summary>
        /// Adds column/value pairs to be updated in the table and used as part of the where clause.  If this is the
        /// first value to be added to the where clause, then it will exclude the "AND" preceding keyword.
        /// </summary>
        /// <param name="column">The column to use as part of the where clause.</param>
        /// <param name="value">The value to be formatted and then used as part of the where clause.</param>
        /// <param name="comparisonType">A <b>string</b> SQL specific comparison type.</param>
        /// <remarks><para>All calls to the <c>AddClause</c> method will be exclusively <b>AND</b>  within the
        /// where clause.  Adding columns one at a time will cost performance because the "AND" clause
        /// has to be evaluated and inserted, if it is needed.</para></remarks>
        public void AddClause(ColumnInfo column, object value, ClauseParameterComparisonType comparisonType)
        {
            base.AddClause(column, value, comparisonType);
        }

        /// <summary>
        /// Adds column/value pairs to be inserted into the table and that will be used with a <b>SQL</b>
        /// between statement in the where clause.
        /// </summary>
        /// <param name="name">Column name to reference in the between statement.</param>
        /// <param name="value1">The valued that represents the lower bounds of a between statement.</param>
        /// <param name="value2">The valued that represents the upper bounds of a between statement.</param>
        /// <param name="comparisonTyp">A <b>string</b> SQL specific comparison type.</param>
        /// <remarks><b>BETWEEN </b> statements are exclusively using <b><u>AND</u></b> logic within the
        /// <b>SQL</b> statement; therefore, all the between statements are grouped  separately from other
        /// column/value pairs in the where clause.</remarks>
        public void AddClauseBetween(string name, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(name, value1, value2, comparisonTyp);
        }

        /// <summary>
        /// Adds column/value pairs to be inserted into the table and that will be used with a <b>SQL</b>
        /// between statement in the where clause.
        /// </summary>
        /// <param name="column">Column to reference in the between statement.</param>
        /// <param name="value1">The valued that represents the lower bounds of a between statement.</param>
        /// <param name="value2">The valued that represents the upper bounds of a between statement.</param>
        /// <param name="comparisonTyp">A <b>string</b> SQL specific comparison type.</param>
        /// <remarks><b>BETWEEN </b> statements are exclusively using <b><u>AND</u></b> logic within the
        /// <b>SQL</b> statement; therefore, all the between statements are grouped  separately from other
        /// column/value pairs in the where clause.</remarks>
        public void AddClauseBetween(ColumnInfo column, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(column, value1, value2, comparisonTyp);
        }

        /// <summary>
        /// Gets the command text that is used to execute <b>SQL</b> statements against the database
        /// via the command-specific data-source.
        /// </summary>
        /// <returns>Returns the command text associated with this instance.</returns>
        protected internal override string GetCommandText()
        {
            // The WHERE keyword is always written, so an empty WhereClause gives "... WHERE " with
            // nothing after it, which is invalid SQL; add at least one clause before executing.
            return string.Format(CultureInfo.InvariantCulture, UpdateCommandString, TableInfo.Name, _valuesBuilder, WhereClause);
        }

        private const string UpdateCommandString = "Update [{0}] SET {1} WHERE {2}";

        private bool _hasValues;
        private StringBuilder _valuesBuilder;
        #endregion Overridden Methods
    }
}
