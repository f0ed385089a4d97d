/*
 * Copies rows from a query on the source device into one table on the target device through
 * SqlBulkCopy. Execute validates its inputs and requires the target's underlying connection to be
 * a SqlConnection. It optionally joins the target's open transaction and optionally empties the
 * target table. It then streams the source reader into the bulk copy, mapping each column by name.
 * Progress reaches subscribers through RowsImported. Close only drops the device references, so
 * both devices must be set again before the next Execute.
 */
namespace Renlarex.OfficeLine.Data.Sql
{
    using System;
    using System.Data;
    using System.Data.SqlClient;
    using System.Globalization;
    using System.Text;

    /// <summary>
    /// Copies a table into a SQL Server target with SqlBulkCopy: the rows are read from the source
    /// device (a custom query, or the listed fields of the source table filtered by the clause) and
    /// written into the target table of the target device, column by name.
    /// </summary>
    public class SqlDataTableImportProvider : IDataTableImportProvider
    {
        public IGenericDevice SourceDevice { get; set; }

        public IGenericDevice TargetDevice { get; set; }

        public event EventHandler<DataTableImportEventArgs> RowsImported;

        public void Execute(DataTableImportItem item, DataTableImportOptions options, int batchSize, int notifyAfter)
        {
            if (item == null) throw DataExceptionManager.ArgumentNull("item");
            if (SourceDevice == null) throw DataExceptionManager.ArgumentNull("SourceDevice");
            if (TargetDevice == null) throw DataExceptionManager.ArgumentNull("TargetDevice");

            AdoNetConnection target = TargetDevice.ConnectionAdoNet;
            var targetConnection = target.RealConnection as SqlConnection;
            // Targets other than SQL Server get NotSupported before anything is deleted or read.
            if (targetConnection == null) throw DataExceptionManager.NotSupported();

            // With IgnoreTransactions the copy runs outside any transaction. Otherwise it joins
            // the target's open transaction, or none if RealTransaction is not a SqlTransaction.
            var targetTransaction = (options & DataTableImportOptions.IgnoreTransactions) == DataTableImportOptions.IgnoreTransactions
                ? null
                : target.RealTransaction as SqlTransaction;

            if ((options & DataTableImportOptions.ClearBeforeImport) == DataTableImportOptions.ClearBeforeImport)
            {
                // The target table is emptied before the source query even runs.
                TargetDevice.ConnectionAdoNet.ExecuteNonQuery("DELETE FROM " + Quote(item.TargetTableName), true);
            }

            var command = (AdoNetCommand)SourceDevice.ConnectionAdoNet.CreateSqlStringCommand(GetSourceQuery(item), true);
            using (IDataReader reader = command.ExecuteDataReader())
            using (var bulkCopy = new SqlBulkCopy(targetConnection, GetBulkCopyOptions(options), targetTransaction))
            {
                bulkCopy.DestinationTableName = Quote(item.TargetTableName);
                // Without connection settings the timeout is 0, which SqlBulkCopy treats as no
                // time limit.
                bulkCopy.BulkCopyTimeout = TargetDevice.ConnectionSettings == null ? 0 : TargetDevice.ConnectionSettings.GetTimeout(true);
                // A batch size of zero or below keeps the SqlBulkCopy default, which sends all
                // rows as one batch.
                if (batchSize > 0)
                {
                    bulkCopy.BatchSize = batchSize;
                }

                // Each source column maps to the target column of the same name. A source column
                // missing from the target makes WriteToServer fail.
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    string name = reader.GetName(i);
                    bulkCopy.ColumnMappings.Add(name, name);
                }

                if (notifyAfter > 0)
                {
                    bulkCopy.NotifyAfter = notifyAfter;
                    // SqlRowsCopied reports the running total every NotifyAfter rows. For example,
                    // notifyAfter 1000 on 2500 rows raises events at 1000 and 2000, with nothing
                    // for the final 500. The long total is narrowed to int.
                    bulkCopy.SqlRowsCopied += (sender, e) => OnRowsImported(new DataTableImportEventArgs((int)e.RowsCopied, item.TargetTableName));
                }

                bulkCopy.WriteToServer(reader);
            }
        }

        public void Close()
        {
            // Only the references are cleared; the devices themselves are not closed or disposed.
            SourceDevice = null;
            TargetDevice = null;
        }

        private void OnRowsImported(DataTableImportEventArgs e)
        {
            RowsImported?.Invoke(this, e);
        }

        /// <summary>
        /// The custom query when one is set; otherwise SELECT of the source fields (all when none
        /// are listed) from the source table, with the clause as its WHERE condition.
        /// </summary>
        internal static string GetSourceQuery(DataTableImportItem item)
        {
            if (!string.IsNullOrEmpty(item.CustomSourceQuery))
            {
                // The custom query is used verbatim; the fields, table and clause are then
                // ignored.
                return item.CustomSourceQuery;
            }

            var sql = new StringBuilder("SELECT ");
            if (item.SourceFields == null || item.SourceFields.Length == 0)
            {
                sql.Append("*");
            }
            else
            {
                for (int i = 0; i < item.SourceFields.Length; i++)
                {
                    // Fields A and B, table T and clause "X > 1" give "SELECT [A], [B] FROM [T]
                    // WHERE X > 1".
                    if (i > 0) sql.Append(", ");
                    sql.Append(Quote(item.SourceFields[i]));
                }
            }

            sql.AppendFormat(CultureInfo.InvariantCulture, " FROM {0}", Quote(item.SourceTableName));
            if (!string.IsNullOrEmpty(item.SourceClause))
            {
                // The clause is appended as raw SQL text, without quoting.
                sql.Append(" WHERE ").Append(item.SourceClause);
            }
            return sql.ToString();
        }

        private static SqlBulkCopyOptions GetBulkCopyOptions(DataTableImportOptions options)
        {
            var result = SqlBulkCopyOptions.Default;
            // Only these three flags pass to SqlBulkCopy; IgnoreTransactions and ClearBeforeImport
            // are handled in Execute.
            if ((options & DataTableImportOptions.KeepNulls) == DataTableImportOptions.KeepNulls) result |= SqlBulkCopyOptions.KeepNulls;
            if ((options & DataTableImportOptions.KeepIdentity) == DataTableImportOptions.KeepIdentity) result |= SqlBulkCopyOptions.KeepIdentity;
            if ((options & DataTableImportOptions.FireTriggers) == DataTableImportOptions.FireTriggers) result |= SqlBulkCopyOptions.FireTriggers;
            return result;
        }

        private static string Quote(string name)
        {
            // Names already starting with "[" pass unchanged, so "[dbo].[T]" stays
            // schema-qualified. "dbo.T" becomes "[dbo.T]", and "a]b" becomes "[a]]b]".
            return name != null && name.StartsWith("[", StringComparison.Ordinal) ? name : "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }
    }
}
