/*
 * Builds generic commands from table metadata and an entity's container values: existence checks,
 * fetches by key, re-fetches after insert, inserts, updates and deletes. The Create methods build
 * a standalone command on a device and return its CreateCommand result. The Build methods instead
 * add a command to a TableActionCommandBatch and return nothing. Key values are read from the
 * container by column name.
 */
using System.Collections.Specialized;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities
{
    internal static class EntityCommandBuilder
    {
        internal static IGenericCommand CreateExistsCommand(IGenericDevice device, ITableInfo tableInfo, IEntityItem clauseEntity)
        { 
            TableFetchCommand cmd = new TableFetchCommand(device, tableInfo);
            // The existence check reads uncommitted data.
            cmd.UseReadUncommitted = true;

            // Each key column is selected, but a condition is added only for values that are
            // neither null nor DBNull. For a key (A, B) with B null, the filter is only A equals
            // its value, which can match more rows.
            foreach (ColumnInfo primaryKey in tableInfo.PrimaryKeyColumns)
            {
                cmd.AddField(primaryKey.Name);
                object value = clauseEntity.Container[primaryKey.Name];
                if (value != null && value != System.DBNull.Value)
                {
                    cmd.AddClause(primaryKey, value, ClauseParameterComparisonType.Equals);
                }
            }
            return cmd.CreateCommand();
        }

        /// <summary>
        /// Adds a key-based fetch to the batch; batch and item are checked for null, tableInfo is
        /// not.
        /// </summary>
        internal static void BuildReFetchByPkCommand(ITableInfo tableInfo, IEntityItem item, StringCollection fieldsToFetch, bool uncommittedSnapshot, TableActionCommandBatch commandBatch)
        {
            if (commandBatch == null)
            {
                throw DataExceptionManager.ArgumentNull("commandBatch");
            }
            if (item == null)
            {
                throw DataExceptionManager.ArgumentNull("item");
            }

            TableFetchCommand cmd = commandBatch.CreateFetchCommand();
            IEntityDataContainer entityValueContainer = item.Container;
            cmd.UseReadUncommitted = uncommittedSnapshot;

            // A null fieldsToFetch adds no explicit fields to the command.
            if (fieldsToFetch != null)
            {
                foreach (string s in fieldsToFetch)
                {
                    cmd.AddField(s);
                }
            }

            foreach (ColumnInfo primaryKey in tableInfo.PrimaryKeyColumns)
            {
                object value = entityValueContainer[primaryKey.Name];
                if (value != null && value != System.DBNull.Value)
                {
                    cmd.AddClause(primaryKey.Name, value, ClauseParameterComparisonType.Equals);
                }
            }
        }

        /// <summary>
        /// Same key filtering as the batch version, but the command is built standalone on the
        /// device.
        /// </summary>
        internal static IGenericCommand CreateFetchByPkCommand(IGenericDevice device, ITableInfo tableInfo, IEntityItem item, StringCollection fieldsToFetch, bool uncommittedSnapshot)
        {
            if (item == null)
            {
                throw DataExceptionManager.ArgumentNull("item");
            }

            TableFetchCommand cmd = new TableFetchCommand(device, tableInfo);
            IEntityDataContainer entityValueContainer = item.Container;

            cmd.UseReadUncommitted = uncommittedSnapshot;

            if (fieldsToFetch != null)
            {
                foreach (string s in fieldsToFetch)
                {
                    cmd.AddField(s);
                }
            }

            foreach (ColumnInfo primaryKey in tableInfo.PrimaryKeyColumns)
            {
                object value = entityValueContainer[primaryKey.Name];
                if (value != null && value != System.DBNull.Value)
                {
                    cmd.AddClause(primaryKey, value, ClauseParameterComparisonType.Equals);
                }
            }

            return cmd.CreateCommand();
        }

        internal static void BuildReFetchAfterInsertCommand(ITableInfo tableInfo, IEntityItem item, StringCollection fieldsToFetch, bool uncommittedSnapshot, TableActionCommandBatch commandBatch)
        {
            if (commandBatch == null)
            {
                throw DataExceptionManager.ArgumentNull("commandBatch");
            }
            if (item == null)
            {
                throw DataExceptionManager.ArgumentNull("item");
            }

            TableFetchCommand cmd = commandBatch.CreateFetchCommand();
            IEntityDataContainer entityValueContainer = item.Container;

            cmd.UseReadUncommitted = uncommittedSnapshot;

            if (fieldsToFetch != null)
            {
                foreach (string s in fieldsToFetch)
                {
                    cmd.AddField(s);
                }
            }

            foreach (ColumnInfo primaryKey in tableInfo.PrimaryKeyColumns)
            {
                // An auto-increment key has no usable value before the insert, so the row is
                // located through the identity select clause instead.
                if (primaryKey.IsAutoIncrement)
                {
                    cmd.AddIdentitySelectClause();
                }
                else
                {
                    object value = entityValueContainer[primaryKey.Name];
                    if (value != null && value != System.DBNull.Value)
                    {
                        cmd.AddClause(primaryKey, value, ClauseParameterComparisonType.Equals);
                    }
                }
            }
        }

        internal static void BuildInsertItemCommand(ITableInfo tableInfo, IEntityItem entity, TableActionCommandBatch commandBatch)
        {
            if (commandBatch == null)
            {
                throw DataExceptionManager.ArgumentNull("commandBatch");
            }

            BuildInsertCommand(tableInfo, entity, commandBatch.CreateInsertCommand());
        }

        internal static IGenericCommand CreateInsertCommand(IGenericDevice device, ITableInfo tableInfo, IEntityItem entity, EntitySaveOptions options)
        {
            // Empty strings are allowed only when the AllowEmptyStrings flag is set in options.
            bool allowAllEmptyStrings = (options & EntitySaveOptions.AllowEmptyStrings) == EntitySaveOptions.AllowEmptyStrings;
            TableInsertCommand cmd = new TableInsertCommand(device, tableInfo, allowAllEmptyStrings);

            BuildInsertCommand(tableInfo, entity, cmd);

            return cmd.CreateCommand();
        }

        /// <summary>
        /// Every container field whose value is not C# null is written unless its column is
        /// read-only; DBNull values are written too.
        /// </summary>
        private static void BuildInsertCommand(ITableInfo tableInfo, IEntityItem entity, TableInsertCommand insertCommand)
        {
            foreach (string fieldName in entity.Container.FieldNames)
            {
                object value = entity.Container[fieldName];
                if (value != null)
                {
                    ColumnInfo fieldInfo = tableInfo.Columns[fieldName];
                    if (!fieldInfo.IsReadOnly)
                    {
                        insertCommand.AddValue(fieldInfo, value);
                    }
                }
            }
        }

        internal static IGenericCommand CreateUpdateItemCommand(IGenericDevice device, ITableInfo tableInfo, IEntityItem entity, EntitySaveOptions options)
        {
            if (entity == null)
            {
                throw DataExceptionManager.ArgumentNull("entity");
            }

            bool allowAllEmptyStrings = (options & EntitySaveOptions.AllowEmptyStrings) == EntitySaveOptions.AllowEmptyStrings;
            TableUpdateCommand cmd = new TableUpdateCommand(device, tableInfo, allowAllEmptyStrings);

            // Only changed columns are set; key, read-only, row-version and auto-increment columns
            // are always skipped.
            foreach (ColumnInfo columnInfo in tableInfo.Columns)
            {
                if (!columnInfo.IsPrimaryKey && 
                    !columnInfo.IsReadOnly &&
                    !columnInfo.IsRowVersion &&
                    !columnInfo.IsAutoIncrement &&
                    entity.Container.FieldIsChanged(columnInfo.Name))
                {
                    cmd.AddValue(columnInfo, entity.Container[columnInfo.Name]);
                }
            }

            // Every key column is added to the filter, including null values, unlike the fetch
            // builders.
            foreach (ColumnInfo columnInfo in tableInfo.PrimaryKeyColumns)
            {
                cmd.AddClause(columnInfo, entity.Container[columnInfo.Name],
                              ClauseParameterComparisonType.Equals);
            }

            // Unless IgnoreConcurrency is set, the row-version value read earlier is added to the
            // filter, so a row whose version has changed since then is not matched.
            if ((options & EntitySaveOptions.IgnoreConcurrency) != EntitySaveOptions.IgnoreConcurrency)
            {
                if (tableInfo.RowVersionColumn != null)
                {
                    cmd.AddClause(tableInfo.RowVersionColumn, entity.Container[tableInfo.RowVersionColumn.Name],
                                  ClauseParameterComparisonType.Equals);
                }
            } 
            
            return cmd.CreateCommand();
        }

        internal static IGenericCommand CreateDeleteItemCommand(IGenericDevice device, ITableInfo tableInfo, IEntityItem entity)
        {
            if (entity == null)
            {
                throw DataExceptionManager.ArgumentNull("entity");
            }

            TableDeleteCommand cmd = new TableDeleteCommand(device, tableInfo);

            // A table without a primary key is matched on the current value of every column except
            // the row version.
            if (tableInfo.PrimaryKeyColumns.Count == 0)
            {
                foreach (ColumnInfo column in tableInfo.Columns)
                {
                    if (!column.IsRowVersion)
                    {
                        cmd.AddClause(column, entity.Container[column.Name], ClauseParameterComparisonType.Equals);
                    }
                }
            }
            else
            {
                foreach (ColumnInfo column in tableInfo.PrimaryKeyColumns)
                {
                    cmd.AddClause(column, entity.Container[column.Name],
                                  ClauseParameterComparisonType.Equals);
                }
            }

            return cmd.CreateCommand();
        }
    }
}
