/*
 * Turns provider schema descriptions into ColumnInfo arrays, one entry per result column in result
 * order. The DataTable overload reads each schema row through the private Get helpers. Those
 * helpers tolerate an optional column that is missing or NULL, so the same path serves readers
 * opened with or without KeyInfo. The recordset overload decodes each field's attribute bit mask
 * instead. Both overloads mark row version columns read-only besides what the provider reports.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using System.Data;
    using System.Data.Common;
    using System.Globalization;
    using Renlarex.OfficeLine.Data.Schema;

    /// <summary>
    /// Builds <see cref="ColumnInfo"/> objects from the schema a provider reports for a result:
    /// the schema table of an ADO.NET reader or the fields of an ADO recordset.
    /// </summary>
    public static class ColumnInfoAdapter
    {
        /// <summary>
        /// One column per row of the schema table, in result order. Key, row version, identity and
        /// base table information is present when the reader was opened with KeyInfo.
        /// </summary>
        public static ColumnInfo[] GetColumnInfo(DataTable schemaTable)
        {
            if (schemaTable == null) throw DataExceptionManager.ArgumentNull("schemaTable");

            // The array length follows the schema row count, so an empty schema table yields an
            // empty array.
            var columns = new ColumnInfo[schemaTable.Rows.Count];
            for (int i = 0; i < columns.Length; i++)
            {
                DataRow row = schemaTable.Rows[i];
                // Read first because each flag is passed on and also folded into the read-only
                // flag below.
                bool isRowVersion = GetBoolean(row, SchemaTableOptionalColumn.IsRowVersion);
                bool isAutoIncrement = GetBoolean(row, SchemaTableOptionalColumn.IsAutoIncrement);

                // Read-only holds if the provider says so or the column is a row version or
                // auto-increment column. A missing ordinal falls back to the row index i and a
                // missing size to 0. A DataType that is absent or not a Type gives null.
                var column = new ColumnInfo(
                    GetString(row, SchemaTableColumn.ColumnName),
                    GetInt32(row, SchemaTableColumn.ColumnOrdinal, i),
                    GetBoolean(row, SchemaTableOptionalColumn.IsReadOnly) || isRowVersion || isAutoIncrement,
                    GetInt32(row, SchemaTableColumn.ColumnSize, 0),
                    GetBoolean(row, SchemaTableColumn.AllowDBNull),
                    GetBoolean(row, SchemaTableColumn.IsKey),
                    false,
                    isRowVersion,
                    false,
                    false,
                    isAutoIncrement,
                    GetBoolean(row, SchemaTableColumn.IsLong),
                    row.Table.Columns.Contains(SchemaTableColumn.DataType) ? row[SchemaTableColumn.DataType] as Type : null,
                    false);

                string baseColumnName = GetString(row, SchemaTableColumn.BaseColumnName);
                // An empty or missing base column name leaves the value the constructor set.
                if (!string.IsNullOrEmpty(baseColumnName))
                {
                    column.BaseColumnName = baseColumnName;
                }
                // A missing or NULL base table name is stored as an empty string, never null.
                column.BaseTableName = GetString(row, SchemaTableColumn.BaseTableName) ?? string.Empty;

                columns[i] = column;
            }
            return columns;
        }

        /// <summary>
        /// One column per field of the recordset, with the field's type, size and attributes.
        /// </summary>
        public static ColumnInfo[] GetColumnInfo(ADODB.Recordset recordset)
        {
            if (recordset == null) throw DataExceptionManager.ArgumentNull("recordset");

            ADODB.Fields fields = recordset.Fields;
            var columns = new ColumnInfo[fields.Count];
            for (int i = 0; i < columns.Length; i++)
            {
                ADODB.Field field = fields[i];
                int attributes = field.Attributes;
                // The flags are bits of one attribute mask; each test ANDs one bit and checks for
                // nonzero.
                bool isRowVersion = (attributes & (int)ADODB.FieldAttributeEnum.adFldRowVersion) != 0;

                // Read-only unless one of the two updatable bits is set, and always for a row
                // version. For example, a mask with only the nullable bit gives read-only true and
                // nullable true. The ordinal is the field index.
                columns[i] = new ColumnInfo(
                    field.Name,
                    i,
                    (attributes & (int)(ADODB.FieldAttributeEnum.adFldUpdatable | ADODB.FieldAttributeEnum.adFldUnknownUpdatable)) == 0 || isRowVersion,
                    field.DefinedSize,
                    (attributes & (int)ADODB.FieldAttributeEnum.adFldIsNullable) != 0,
                    (attributes & (int)ADODB.FieldAttributeEnum.adFldKeyColumn) != 0,
                    false,
                    isRowVersion,
                    false,
                    false,
                    false,
                    (attributes & (int)ADODB.FieldAttributeEnum.adFldLong) != 0,
                    AdoComHelper.GetDataType((ADODBDataType)field.Type),
                    false);
            }
            return columns;
        }

        private static string GetString(DataRow row, string column)
        {
            // An absent column or NULL gives null; values are converted with the invariant
            // culture.
            if (!row.Table.Columns.Contains(column) || row.IsNull(column)) return null;
            return Convert.ToString(row[column], CultureInfo.InvariantCulture);
        }

        private static int GetInt32(DataRow row, string column, int defaultValue)
        {
            // An absent column or NULL gives the caller's default instead of throwing.
            if (!row.Table.Columns.Contains(column) || row.IsNull(column)) return defaultValue;
            return Convert.ToInt32(row[column], CultureInfo.InvariantCulture);
        }

        private static bool GetBoolean(DataRow row, string column)
        {
            // An absent column or NULL counts as false.
            if (!row.Table.Columns.Contains(column) || row.IsNull(column)) return false;
            return Convert.ToBoolean(row[column], CultureInfo.InvariantCulture);
        }
    }
}
