using System;
using System.Globalization;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Shared.Data;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Connects a <see cref="GenericRowSet"/> object with the database.
    /// </summary>
    public class GenericRowSetAdapter
    {
        #region Fields

        IGenericDevice _device;
        IGenericCommand _selectCommand;
        bool _validatePrimaryKeyInformation;

        #endregion

        #region Properties

        /// <summary>
        /// The select command for this adapter.
        /// </summary>
        public IGenericCommand SelectCommand
        {
            get { return _selectCommand; }

            set { _selectCommand = value; }
        }

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a <see cref="GenericRowSetAdapter"/> object.
        /// </summary>
        /// <param name="device">Device.</param>
        public GenericRowSetAdapter(IGenericDevice device)
            : this(device, true)
        {

        }

        /// <summary>
        /// Initializes a <see cref="GenericRowSetAdapter"/> object.
        /// </summary>
        /// <param name="device">Device.</param>
        /// <param name="validatePrimaryKeyInformation">If true, fails early when model does not expose full primary key for table</param>
        public GenericRowSetAdapter(IGenericDevice device, bool validatePrimaryKeyInformation)
        {
            _device = device;
            _validatePrimaryKeyInformation = validatePrimaryKeyInformation;
        }
        #endregion

        #region Transfer Methods

        /// <summary>
        /// Fill"s the input <see cref="GenericRowSet"/> with the data returned
        /// from the <see cref="IGenericCommand"/>.
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to fill.</param>
        /// <param name="selectCommand">The <see cref="IGenericCommand"/> to use
        /// for getting the result set.</param>
        public void Fill(GenericRowSet rowSet, IGenericCommand selectCommand)
        {
            _selectCommand = selectCommand;

            Fill(rowSet);
        }

        /// <summary>
        /// Fill"s the input <see cref="GenericRowSet"/> with the data returned
        /// from the given select statement.
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to fill.</param>
        /// <param name="selectCommandText">The select statement to use
        /// for getting the result set.</param>
        public void Fill(GenericRowSet rowSet, String selectCommandText)
        {
            _selectCommand = _device.GenericConnection.CreateSqlStringCommand(selectCommandText);

            Fill(rowSet);
        }


        /// <summary>
        /// Fill"s the input <see cref="GenericRowSet"/> with the data returned
        /// from the <see cref="IGenericCommand"/> in <see cref="SelectCommand"/>.
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to fill.</param>
        public void Fill(GenericRowSet rowSet)
        {
            if (rowSet == null)
                throw DataExceptionManager.ArgumentNull("rowSet");

            if (rowSet.IsReadOnly)
                throw DataExceptionManager.ReadOnly();

            if (_selectCommand == null)
                throw DataExceptionManager.RowsetAdapterMissingSelectCommand();

            // An empty column list means the schema was never loaded, so the reader is asked for
            // column info and the schema is built from the result before any row is read.
            bool schemaInformationAvailable = rowSet.Schema.AllColumns.Count > 0;

            GenericReaderBehaviour behaviour = GenericReaderBehaviour.PreferConnectedReader | GenericReaderBehaviour.ReadAllExpected | GenericReaderBehaviour.SingleResult;

            if (!schemaInformationAvailable)
                behaviour |= GenericReaderBehaviour.SchemaInfo;
            
            using (IGenericReader reader = _selectCommand.ExecuteReader(behaviour))
            {
                if (!schemaInformationAvailable)
                {
                    // This must run before the read loop, because each loaded row is sized from
                    // the schema's columns.
                    rowSet.Schema.Add(reader.GetColumnInfo());
                }
                
                while (reader.Read())
                {
                    // Values are copied straight into the freshly loaded row's value array in
                    // reader column order, so an existing schema has to match the select's column
                    // order and count.
                    reader.GetValues(rowSet.LoadRow().Values);
                }
            }
        }

        /// <summary>
        /// Fills the input <see cref="GenericRowSet"/> with schema information. Rows are not fetched from database.
        /// </summary>
        public void FillSchema(GenericRowSet rowSet, string tableName)
        {
            IGenericCommand command =
                _device.GenericConnection.CreateSqlStringCommand(string.Format(CultureInfo.InvariantCulture, "SELECT * FROM {0} WHERE 0=1", tableName));
            // This command only reads metadata and matches no rows, so it is marked as needing no
            // query filter.
            command.Behaviour |= GenericCommandBehaviour.NoQueryFilterRequired;

            FillSchema(rowSet, command);
        }
        
        /// <summary>
        /// Fills the input <see cref="GenericRowSet"/> with schema information. Rows are not fetched from database.
        /// </summary>
        public static void FillSchema(GenericRowSet rowSet, IGenericCommand command)
        {
            if (command == null)
                throw DataExceptionManager.ArgumentNull("command");

            if (rowSet == null)
                throw DataExceptionManager.ArgumentNull("rowSet");

            // Any previous schema is cleared first so that the columns are never appended twice
            // when the same row set is reused.
            if (rowSet.Schema.AllColumns.Count > 0)
                rowSet.Schema.Clear();

            using (IGenericReader reader = command.ExecuteReader(GenericReaderBehaviour.SchemaInfo))
            {
                rowSet.Schema.Add(reader.GetColumnInfo());
            }
        }

        #endregion

        #region Update Methods

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> using the updateable 
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <returns>The number of records updated.</returns>
        public int Update(GenericRowSet rowSet, DataConcurrencyHandling concurrencyHandling)
        {
            return Update(rowSet, concurrencyHandling, false);
        }

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> using the updateable 
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <param name="allowEmptyStrings">Allow Empty Strings (Perf Boost when setting to False)</param>
        public int Update(GenericRowSet rowSet, DataConcurrencyHandling concurrencyHandling, bool allowEmptyStrings)
        {
            if (rowSet == null)
                throw DataExceptionManager.ArgumentNull("rowSet");

            if (rowSet.IsReadOnly)
                throw DataExceptionManager.ReadOnly();

            TableInfo tableInfo = rowSet.Schema.UpdateableTable;

            if (tableInfo == null)
                throw DataExceptionManager.MissingPrimaryKey();

            return Update(rowSet, tableInfo, concurrencyHandling, allowEmptyStrings);
        }

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> into the database based a specific 
        /// tables definition as contained in the <see cref="GenericRowSet.Schema"/>
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="baseTableName">Name of base table (e.g.Invoice)</param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <param name="allowEmptyStrings">use if you don't pass empty strings so we can setto null</param>
        /// <returns>The number of records updated.</returns>
        public int Update(GenericRowSet rowSet, string baseTableName, DataConcurrencyHandling concurrencyHandling, bool allowEmptyStrings)
        {
            if (rowSet == null)
                throw DataExceptionManager.ArgumentNull("rowSet");
            
            if(baseTableName==null)
                throw DataExceptionManager.ArgumentNull("baseTableName");

            if (rowSet.IsReadOnly)
                throw DataExceptionManager.ReadOnly();

            if (! rowSet.Schema.TableInfoCollection.Contains(baseTableName))
                throw DataExceptionManager.MissingPrimaryKey();

            return Update(rowSet, rowSet.Schema.TableInfoCollection[baseTableName], concurrencyHandling, allowEmptyStrings);
        }

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> into the database based a specific 
        /// tables definition as contained in the <see cref="GenericRowSet.Schema"/>
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="baseTableName">Name of base table (e.g.Invoice)</param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <returns>The number of records updated.</returns>
        public int Update(GenericRowSet rowSet, string baseTableName, DataConcurrencyHandling concurrencyHandling)
        {
            return Update(rowSet, baseTableName, concurrencyHandling, false);
        }

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> into the database based a specific 
        /// tables definition as contained in the <see cref="GenericRowSet.Schema"/>
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="tableInfo">The <see cref="Renlarex.OfficeLine.Data.Schema.TableInfo"/>
        /// with the table definition to use for updating the database.
        /// </param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <param name="allowEmptyStrings">use if you don't pass empty strings so we can setto null</param>
        /// <returns>The number of records updated.</returns>
        public int Update(GenericRowSet rowSet, TableInfo tableInfo, DataConcurrencyHandling concurrencyHandling, bool allowEmptyStrings)
        {
            if (rowSet == null)
                throw DataExceptionManager.ArgumentNull("rowSet");

            if (tableInfo == null)
                throw DataExceptionManager.ArgumentNull("tableInfo");

            if (rowSet.IsReadOnly)
                throw DataExceptionManager.ReadOnly();

            if (!rowSet.Schema.TableInfoCollection.Contains(tableInfo.Name))
                throw DataExceptionManager.MissingPrimaryKey();

            // A table with no primary key and no row version gives no way to target a single row,
            // so it is reported as a missing primary key.
            if (tableInfo.UpdateConstraint == DataUpdateConstraint.None)
                throw DataExceptionManager.MissingPrimaryKey();
            // The check against the device's schema provider is skipped when the adapter was built
            // with validation off. With validation off, a partial key can reach the WHERE clause.
            if (_validatePrimaryKeyInformation && !tableInfo.HasCompletePrimaryKey(_device.SchemaInfoProvider))
                throw DataExceptionManager.MissingPrimaryKey();

            return DoUpdate(rowSet, tableInfo, concurrencyHandling, allowEmptyStrings);
        }

        /// <summary>
        /// Updates the input <see cref="GenericRowSet"/> into the database based a specific 
        /// tables definition as contained in the <see cref="GenericRowSet.Schema"/>
        /// table contained in the <see cref="GenericRowSet.Schema"/>
        /// </summary>
        /// <param name="rowSet">The <see cref="GenericRowSet"/> to update into the database.</param>
        /// <param name="tableInfo">The <see cref="Renlarex.OfficeLine.Data.Schema.TableInfo"/>
        /// with the table definition to use for updating the database.
        /// </param>
        /// <param name="concurrencyHandling">
        /// The <see cref="DataConcurrencyHandling"/> flags to use when handling concurrency issues.
        /// </param>
        /// <returns>The number of records updated.</returns>
        public int Update(GenericRowSet rowSet, TableInfo tableInfo, DataConcurrencyHandling concurrencyHandling)
        {
            return Update(rowSet, tableInfo, concurrencyHandling, false);
        }

        /// <summary>
        /// Added and modified rows are written first, in row order, and deletions follow. Modified
        /// rows are skipped entirely when the table has no updateable columns.
        /// </summary>
        private int DoUpdate(GenericRowSet rowSet, TableInfo tableInfo, DataConcurrencyHandling concurrencyHandling, bool allowEmptyStrings)
        {
            int rowsAffected = 0;

            foreach (GenericRow currentRow in rowSet.Rows)
            {
                if (currentRow.RowState == GenericRowState.Added)
                {
                    rowsAffected += InsertRow(tableInfo, currentRow, allowEmptyStrings);
                }
                else if (currentRow.RowState == GenericRowState.Modified && tableInfo.HasUpdateableColumns)
                {
                    rowsAffected += UpdateRow(tableInfo, currentRow, concurrencyHandling, allowEmptyStrings);
                }
            }

            foreach (GenericRow currentRow in rowSet.DeletedRows)
            {
                rowsAffected += DeleteRow(tableInfo, currentRow);
            }

            // Changes are accepted only after every command succeeds. If one throws, the row
            // states stay as they were and the whole set can be resubmitted.
            rowSet.AcceptChanges();

            // After any write, the set is locked against further fills and updates. A set where
            // nothing changed stays writable.
            rowSet.IsReadOnly = rowsAffected > 0;

            return rowsAffected;
        }

        internal int DeleteRow(TableInfo tableInfo, GenericRow row)
        {
            TableDeleteCommand deleteCommand = new TableDeleteCommand(_device, tableInfo);

            // Rows are matched on the primary key columns when that is the constraint. Otherwise
            // they are matched on the row version alone.
            if (tableInfo.UpdateConstraint == DataUpdateConstraint.ByPrimaryKey)
            {
                foreach (ColumnInfo currentColumn in tableInfo.PrimaryKeyColumns)
                {
                    deleteCommand.AddClause(currentColumn, row[currentColumn], ClauseParameterComparisonType.Equals);
                }
            }
            else
            {
                deleteCommand.AddClause(tableInfo.RowVersionColumn, row[tableInfo.RowVersionColumn], ClauseParameterComparisonType.Equals);
            }

            return deleteCommand.CreateCommand().ExecuteNonQuery();
        }

        internal int InsertRow(TableInfo tableInfo, GenericRow row, bool allowEmptyStrings)
        {
            TableInsertCommand insertCommand = new TableInsertCommand(_device, tableInfo, allowEmptyStrings);

            foreach (ColumnInfo currentColumn in tableInfo.Columns)
            {
                object value = row[currentColumn];

                // neither AutoIncrement, Timestamp or Blank values should be inserted into the table
                if (currentColumn.IsReadOnly == false && currentColumn.IsAutoIncrement == false && value != null)
                {
                    insertCommand.AddValue(currentColumn, value);
                }
            }

            return insertCommand.CreateCommand().ExecuteNonQuery();
        }

        internal int UpdateRow(TableInfo tableInfo, GenericRow row, DataConcurrencyHandling concurrencyHandling, bool allowEmptyStrings)
        {
            TableUpdateCommand updateCommand = new TableUpdateCommand(_device, tableInfo, allowEmptyStrings);

            foreach (ColumnInfo currentColumn in tableInfo.Columns)
            {
                object newValue = row[currentColumn];
                bool fieldIsModified = false;

                if (currentColumn.IsReadOnly == false && currentColumn.IsRowVersion == false && currentColumn.IsAutoIncrement == false)
                {
                    fieldIsModified = row.FieldIsModified(currentColumn);

                    if (fieldIsModified)
                    {
                        updateCommand.AddValue(currentColumn, newValue);

                        // Field-level concurrency adds the original value of each changed non-key
                        // column, so the update matches only if no one else changed that field.
                        // Long columns are left out because they cannot be compared in a WHERE
                        // clause.
                        if (concurrencyHandling == DataConcurrencyHandling.FieldLevel
                            && currentColumn.IsPrimaryKey == false
                            && IsAllowedInWhereClause(currentColumn))
                        {
                            updateCommand.AddConcurrencyClause(currentColumn, newValue, row.GetValue(currentColumn.OrdinalPosition, GenericRowRecord.Original));
                        }
                    }
                }

                if (currentColumn.IsPrimaryKey)
                {
                    // When a key column itself was edited, the row is located by its original key
                    // and then set to the new key. Without this, the update would look for a key
                    // that does not exist yet.
                    if (fieldIsModified)
                    {
                        updateCommand.AddClause(currentColumn, row.GetValue(currentColumn.OrdinalPosition, GenericRowRecord.Original), ClauseParameterComparisonType.Equals);
                    }
                    else
                    {
                        updateCommand.AddClause(currentColumn, newValue, ClauseParameterComparisonType.Equals);
                    }
                }

                if (currentColumn.IsRowVersion)
                {
                    // Row versions are never written, only compared. For example, row-level
                    // handling matches the version that was read when the row was loaded, so any
                    // intervening write makes the update hit 0 rows.
                    if (concurrencyHandling == DataConcurrencyHandling.RowLevel
                        || tableInfo.UpdateConstraint == DataUpdateConstraint.ByRowVersion)
                    {
                        updateCommand.AddClause(currentColumn, newValue, ClauseParameterComparisonType.Equals);
                    }
                }
            }

            int rowsAffected = updateCommand.CreateCommand().ExecuteNonQuery();

            // Zero affected rows means the row was deleted, or its checked values or version
            // changed since it was read.
            if (rowsAffected == 0)
                throw DataExceptionManager.DataConcurrency();

            // Each successful row counts as exactly 1, whatever the driver reports, such as extra
            // rows touched by triggers.
            return 1;
        }

        static private bool IsAllowedInWhereClause(ColumnInfo column)
        {
            if (column.IsLong)
                return false;

            return true;
        }
        #endregion
    }
}
