/*
 * Builds a DELETE statement for one table. The WHERE part comes from clauses added through the
 * base TableActionCommand, and the clause-adding methods are exposed here as public members that
 * forward to the base.
 */
using System.Globalization;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    public class TableDeleteCommand : TableActionCommand
    {
        public TableDeleteCommand(IGenericDevice device, ITableInfo tableInfo)
            : base(device, tableInfo, true)
        {
        }

        protected internal TableDeleteCommand(IGenericDevice device, ITableInfo tableInfo, IGenericCommand command, int batchIndex)
            :base(device, tableInfo, command, batchIndex, true)
        {
        }

        #region override TableActionCommand members

        private const string DeleteCommandString = "DELETE FROM [{0}] WHERE {1}";

        public void AddClause(string name, object value, ClauseParameterComparisonType comparisonType)
        {
            base.AddClause(name, value, comparisonType);
        }
        
        public void AddClause(ColumnInfo column, object value, ClauseParameterComparisonType comparisonType)
        {
            base.AddClause(column, value, comparisonType);
        }

        public void AddClauseBetween(string name, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(name, value1, value2, comparisonTyp);
        }

        public void AddClauseBetween(ColumnInfo column, object value1, object value2, ClauseParameterComparisonType comparisonTyp)
        {
            base.AddClauseBetween(column, value1, value2, comparisonTyp);
        }

        protected internal override string GetCommandText()
        {
            return string.Format(CultureInfo.InvariantCulture, DeleteCommandString, TableInfo.Name, WhereClause);
        }
        #endregion
    }
}
