using System;
using System.Data.SqlClient;
using System.Text;

using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// IGenericCommand for selecting a list of row from a given table.
    /// </summary>
    public class TableFetchCommand : TableActionCommand
    {
        /*=====================================================================
         * Const
         *===================================================================*/
        private const string FetchCommandString = "SELECT {0} FROM [{1}]";
        /// <summary>
        /// Leading spaces let these fragments be appended straight after the table name or the
        /// previous clause.
        /// </summary>
        private const string FetchCommandClauseString = " WHERE {0}";
        private const string FetchCommandOrderByString = " ORDER BY {0}";

        /*=====================================================================
         * Fields
         *===================================================================*/
        private bool _hasFields;
        /// <summary>
        /// Field and order-by lists are built incrementally; the paired flags record whether a
        /// separator is needed before the next entry.
        /// </summary>
        private System.Text.StringBuilder _fieldsBuilder;

        private bool _hasOrderbyFields;
        private System.Text.StringBuilder _orderbyBuilder;
        private bool _useReadUncommitted;

        /*=====================================================================
         * Static Shortcut
         *===================================================================*/
        /// <summary>
        /// Create and setup a new command for fetching data from a table
        /// </summary>
        /// <param name="device">Device</param>
        /// <param name="tableInfo">Table to fetch</param>
        /// <param name="queryParameters">Parameter of query</param>
        /// <returns>new IGenericCommand</returns>
        public static IGenericCommand CreateFetchCommand(IGenericDevice device, ITableInfo tableInfo, QueryParameterList queryParameters)
        {
            // The table info and device are not checked here; only the parameter list is required
            // up front.
            if (queryParameters == null) throw DataExceptionManager.ArgumentNull("queryParameters");

            // Create command
            var command = new TableFetchCommand(device, tableInfo);

            // Add query parameter
            foreach (var fieldName in queryParameters.DataParameters)
                command.AddField(fieldName.FieldName);

            // Add query clauses into command
            foreach (var clauseName in queryParameters.ClauseParameters)
            {
                // Between and NotBetween need two bounds, so they go through the two-value clause;
                // every other comparison uses only Value.
                if (clauseName.ComparisonType == ClauseParameterComparisonType.Between || 
                    clauseName.ComparisonType == ClauseParameterComparisonType.NotBetween)
                    command.AddClauseBetween(clauseName.FieldName, clauseName.Value, clauseName.Value2, clauseName.ComparisonType);

                else
                    command.AddClause(clauseName.FieldName, clauseName.Value, clauseName.ComparisonType);
            }

            // add order by fields
            foreach (var orderByName in queryParameters.OrderByParameters)
            {
                // Order-by entries are appended in list order, so the first parameter is the
                // primary sort key.
                command.AddOrderBy(orderByName.FieldName, orderByName.OrderByType);
            }

            // take over the UncommittedSnapshot setting
            command.UseReadUncommitted = queryParameters.UncommittedSnapshot;
           
            // Create command
            return command.CreateCommand();
        }

        /*=====================================================================
         * Constructors
         *===================================================================*/
        /// <summary>
        /// Constructor. Initialize the new instance of TableFetchCommand
        /// </summary>
        /// <param name="device">Device</param>
        /// <param name="tableInfo">Table to fetch</param>
        public TableFetchCommand(IGenericDevice device, ITableInfo tableInfo) : base(device, tableInfo, true)
        {
            // Both constructors must build the builders, otherwise AddField and AddOrderBy would
            // hit null references.
            Initialize();
        }

        /// <summary>
        /// Constructor. Initialize the new instance of TableFetchCommand from DALCommand
        /// </summary>
        /// <param name="device">Device</param>
        /// <param name="tableInfo">Table to fetch</param>
        /// <param name="command">DALCommand to warp</param>
        /// <param name="batchIndex">Index of batch</param>
        protected internal TableFetchCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex)
            : base(device, tableInfo, command, batchIndex, true)
        {
            Initialize();
        }

        /*=====================================================================
         * Initialization
         *===================================================================*/

        /// <summary>
        /// Initialize some default properties value
        /// </summary>
        private void Initialize()
        {
            _fieldsBuilder = new StringBuilder();
            _orderbyBuilder = new StringBuilder();
        }

        /// <summary>
        /// When true, the dirty-read hint is placed right after the table name in the generated
        /// text.
        /// </summary>
        public bool UseReadUncommitted
        {
            get { return _useReadUncommitted; }
            set { _useReadUncommitted = value; }
        }

        /// <summary>
        /// Add a field to the select command
        /// </summary>
        /// <param name="name">Field name to add</param>
        public void AddField(string name)
        {
            // A comma goes before every field except the first. Example: adding A then B yields
            // "[A], [B]" if the provider brackets names.
            if (_hasFields)
                _fieldsBuilder.Append(", ");
            else
                _hasFields = true;

            // Field names go through the provider rather than being appended raw, so quoting rules
            // stay in one place.
            _fieldsBuilder.Append(QueryProvider.CreateSaveFieldName(name));
        }

        /// <summary>
        /// Add a new clause for filter record(s)
        /// </summary>
        /// <param name="column"></param>
        /// <param name="value"></param>
        /// <param name="comparisonType"></param>
        public void AddClause(ColumnInfo column, object value, ClauseParameterComparisonType comparisonType)
        {
            base.AddClause(column, value, comparisonType);
        }

        /// <summary>
        /// Add a new clause for filter record(s)
        /// </summary>
        /// <param name="name">Name of the field will be edit</param>
        /// <param name="value">Value of field</param>
        /// <param name="comparisonType">Comparion type operator</param>
        public void AddClause(string name, object value, ClauseParameterComparisonType comparisonType)
        {
            base.AddClause(name, value, comparisonType);
        }

        /// <summary>
        /// Add a new clause for filter record(s)
        /// </summary>
        /// <param name="name"></param>
        /// <param name="value1"></param>
        /// <param name="value2"></param>
        /// <param name="comparisonTyp"></param>
        public void AddClauseBetween(string name, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(name, value1, value2, comparisonTyp);
        }

        /// <summary>
        /// Add a new clause for filter record(s):
        /// </summary>
        /// <param name="column"></param>
        /// <param name="value1"></param>
        /// <param name="value2"></param>
        /// <param name="comparisonTyp"></param>
        public void AddClauseBetween(ColumnInfo column, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(column, value1, value2, comparisonTyp);
        }

        /// <summary>
        /// Delegates to the base class; the identity clause feeds the same WHERE text used below.
        /// </summary>
        public void AddIdentitySelectClause()
        {
            base.AddIdentitySelectClause();
        }

        /// <summary>
        /// Add an order by field
        /// </summary>
        /// <param name="name">Field name to be sort</param>
        /// <param name="orderByType">Order type: Ascending or Descending</param>
        public void AddOrderBy(string name, OrderByParameterType orderByType)
        {
            // Same separator rule as the field list: no comma before the first sort entry.
            if (_hasOrderbyFields)
                _orderbyBuilder.Append(", ");
            else
                _hasOrderbyFields = true;

            // Each entry is name, space, direction, e.g. "Name ASC" depending on the operator text
            // the base supplies.
            _orderbyBuilder.Append(QueryProvider.CreateSaveFieldName(name));
            _orderbyBuilder.Append(" ");
            _orderbyBuilder.Append(OrderByOperatorToSql(orderByType));
        }

        /// <summary>
        /// Composed in fixed SQL order: SELECT list, table, table hint, WHERE, ORDER BY. The hint
        /// must come before WHERE to be a table hint.
        /// </summary>
        protected internal override string GetCommandText()
        {
            var result = new StringBuilder();

            // Add select query + fields
            result.AppendFormat(FetchCommandString, (_hasFields ? _fieldsBuilder.ToString() : "*"), TableInfo.Name);

            // Example with hint and one filter: "SELECT * FROM [T] <hint> WHERE <clause>".
            if (_useReadUncommitted)
            {
                result.Append(" ");
                result.Append(QueryProvider.ReadUncommittedHint);
            }

            // Add where clauses setup
            if (HasWhereClause)
                result.AppendFormat(FetchCommandClauseString, WhereClause);

            // Add order by fields
            if (_hasOrderbyFields)
                result.AppendFormat(FetchCommandOrderByString, _orderbyBuilder);

            // With no fields, clauses or sorting added, the text is just SELECT * FROM the table.
            return result.ToString();
        }
    }
}
