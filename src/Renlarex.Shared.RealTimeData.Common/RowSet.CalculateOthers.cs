using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace Renlarex.Shared.RealTimeData.Common
{
    public partial class RowSet
    {
        /// <summary>
        /// Builds the "others" row of a chart that shows only the first rows: for each named field
        /// it holds the total line's value less the sum of the first <paramref name="topCount"/>
        /// rows, e.g. total 100 and top rows summing to 80 leave 20. Empty values count as 0.
        /// </summary>
        /// <param name="totalLine">The total over all rows.</param>
        /// <param name="topCount">The number of rows that are shown on their own.</param>
        /// <param name="fieldNames">The numeric fields to calculate.</param>
        public Row CalculateOthers(Row totalLine, int topCount, IEnumerable<string> fieldNames)
        {
            var others = new Row();
            var topRows = this.Take(topCount).ToList();

            foreach (var fieldName in fieldNames)
            {
                var rest = ToDecimal(totalLine, fieldName) - topRows.Sum(row => ToDecimal(row, fieldName));
                others[fieldName] = rest;
            }

            return others;
        }

        private static decimal ToDecimal(Row row, string fieldName)
        {
            object value;
            if (!row.TryGetValue(fieldName, out value) || value == null || value is DBNull)
                return 0m;
            return Convert.ToDecimal(value, CultureInfo.InvariantCulture);
        }
    }
}
