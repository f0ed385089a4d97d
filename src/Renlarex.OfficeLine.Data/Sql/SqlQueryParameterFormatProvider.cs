using System;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Data.Sql
{
    /// <summary>
    /// Class responsible to create query parameters appropriately formatted fot the sql database server
    /// </summary>
    /// <seealso cref="DataParameterFormatProvider" />
    public class SqlQueryParameterFormatProvider : DataParameterFormatProvider
    {
        /// <summary>
        /// Converts a <see cref="DateTime" /> to a string
        /// </summary>
        /// <param name="arg">The argument.</param>
        /// <returns></returns>
        protected override string FormatDateTime(DateTime arg)
        {
            // Only DateTime formatting is overridden here; all other parameter types use the base
            // class formatting.
            return DateTimeHelper.DateToSqlServer(arg);
        }
    }
}
