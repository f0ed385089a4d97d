using System.Globalization;
using System.Text;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Accepts actions to operate on a specific table via <b>SQL </b>insert statements.
    /// </summary>
    public class TableInsertCommand : TableActionCommand
    {
        #region Constructors

        /// <summary>
        /// Initialize a new instance of the <see cref="TableInsertCommand"/>.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the insert command.</param>
        public TableInsertCommand(IGenericDevice device, ITableInfo tableInfo) :
            base(device, tableInfo, false)
        {
            Initialize();
        }

        /// <summary>
        /// Initialize a new instance of the <see cref="TableInsertCommand"/>.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the insert command.</param>
        /// <param name="allowEmptyStrings">Flag to specify wether empty strings are allowed.  If
        /// this flag is true, empty strings that in <see cref="AddValue(string,object)"/>,
        /// <see cref="AddClause(string,object,ClauseParameterComparisonType)"/> and
        /// <see cref="AddClauseBetween(string,object,object,ClauseParameterComparisonType)"/> are
        /// formatted as <b>NULL</b>; otherwise, they are formatted as an empty string <b>''</b>.</param>
        public TableInsertCommand(IGenericDevice device, ITableInfo tableInfo, bool allowEmptyStrings) :
            base(device, tableInfo, allowEmptyStrings)
        {
            Initialize();
        }

        /// <summary>
        /// Instantiate a new instance of the <see cref="TableInsertCommand"/> class.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the insert command.</param>
        /// <param name="command">A command used to appended in-parameters.</param>
        /// <param name="batchIndex">The batch index of command.</param>
        /// <param name="allowEmptyStrings">Flag to specify wether empty strings are allowed.  If
        /// this flag is true, empty strings that in <see cref="AddValue(string,object)"/>,
        /// <see cref="AddClause(string,object,ClauseParameterComparisonType)"/> and
        /// <see cref="AddClauseBetween(string,object,object,ClauseParameterComparisonType)"/> are
        /// formatted as <b>NULL</b>; otherwise, they are formatted as an empty string <b>''</b>.</param>
        protected internal TableInsertCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex, bool allowEmptyStrings) :
            base(device, tableInfo, command, batchIndex, allowEmptyStrings)
        {
            Initialize();
        }

        /// <summary>
        /// Instantiate a new instance of the <see cref="TableInsertCommand"/> class.
        /// </summary>
        /// <param name="device">The device used to execute the command.</param>
        /// <param name="tableInfo">The table information for the insert command.</param>
        /// <param name="command">A command used to appended in-parameters.</param>
        /// <param name="batchIndex">The batch index of command.</param>
        protected internal TableInsertCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex) :
            base(device, tableInfo, command, batchIndex, false)
        {
            Initialize();
        }
        #endregion Constructors

        #region Overridden Methods

        /// <summary>
        /// Every constructor must call this, because AddValue appends to both builders without
        /// checking for null.
        /// </summary>
        private void Initialize()
        {
            _valuesBuilder = new StringBuilder();
            _namesBuilder = new StringBuilder();
        }

        /// <summary>
        /// Adds column/value pairs to be inserted into the table.
        /// </summary>
        /// <param name="name">The name of the column to the be inserted.</param>
        /// <param name="value">The value that will be inserted into the column specified by <paramref name="name"/>.</param>
        /// <remarks><para>It is preferred to use the <see cref="AddValue(ColumnInfo,object)"/> method for better performance.</para></remarks>
        public void AddValue(string name, object value)
        {
            AddValue(TableInfo.Columns[name], value);
        }

        /// <summary>
        /// Adds column/value pairs to be inserted into the table.
        /// </summary>
        /// <param name="column">The column to be inserted.</param>
        /// <param name="value">The value to be formatted and then inserted as a parameter.</param>
        /// <remarks><para>It is <font color="#FF0000"><b>very</b></font> <i>important</i> to realize
        /// the order in which the columns/values are added is the order they will be interpreted when
        /// using this method; therefore, if the first column added via <see cref="AddValue(ColumnInfo,object)"/>
        /// is for an <b>Description</b> column, then the first value added via
        /// <see cref="Renlarex.OfficeLine.Data.TableInsertCommand.AddValue(Renlarex.OfficeLine.Data.Schema.ColumnInfo,object)"/>
        /// will be processed as the <b>Description</b> because the statement is not in a "named-parameter"
        /// format.</para></remarks>
        public void AddValue(ColumnInfo column, object value)
        {
            if (column == null)
            {
                throw DataExceptionManager.ArgumentNull("column");
            }

            // The first pair gets no leading separator, so names and values each become "a, b, c"
            // with matching positions.
            if (_hasValues)
            {
                _valuesBuilder.Append(", ");
                _namesBuilder.Append(", ");
            }
            else
            {
                _hasValues = true;
            }

            // The parameter name is taken once and used both in the VALUES list and for the
            // in-parameter, which keeps the placeholder and the bound value paired.
            string parameterName = NextParamterName;

            // Names and values are appended in step, so the Nth column always lines up with the
            // Nth placeholder; appending to only one of the builders would misalign every later
            // value.
            _namesBuilder.Append(QueryProvider.CreateSaveFieldName(column.BaseColumnName));
            _valuesBuilder.Append(GenericCommand.GetParameterName(parameterName));

            // The value is formatted for the column's data type before it is bound; the
            // empty-string rule chosen in the constructor applies here.
            Command.AppendInParameter(parameterName, column.DataType, FormatParameterValue(column, value));
        }

        /// <summary>
        /// Gets the command text that is used to execute <b>SQL</b> statements against the database
        /// via the command-specific data-source.
        /// </summary>
        /// <returns>Returns the command text associated with this instance.</returns>
        protected internal override string GetCommandText()
        {
            // With no AddValue calls this yields "INSERT INTO [T] () VALUES ()", because nothing
            // prevents an empty column list.
            return string.Format(CultureInfo.InvariantCulture, InsertCommandString, TableInfo.Name, _namesBuilder.ToString(), _valuesBuilder.ToString());
        }

        /// <summary>
        /// The table name is wrapped in brackets here, while column names come from
        /// CreateSaveFieldName.
        /// </summary>
        private const string InsertCommandString = "INSERT INTO [{0}] ({1}) VALUES ({2})";

        private bool _hasValues;
        private StringBuilder _namesBuilder;
        private StringBuilder _valuesBuilder;
        #endregion Overridden Methods
    }
}
