/*
 * Converts a value into its formatted form for a given column.
 */
namespace Renlarex.OfficeLine.Data
{
    using Renlarex.OfficeLine.Data.Schema;

    public interface IDataValueFormatter
    {
        object FormatValue(ColumnInfo column, object value);
    }
}
