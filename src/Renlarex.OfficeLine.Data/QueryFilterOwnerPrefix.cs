using System;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Query filter that strips the "dba." owner-prefix.
    /// </summary>
    public class QueryFilterOwnerPrefix : IQueryFilter
    {
        #region IQueryFilter Members

        /// <summary>
        /// Applies the query filter using the supplied query string.
        /// </summary>
        /// <param name="query">The un-altered query sting.</param>
        /// <returns>Returns the new query string.</returns>
        public string ApplyFilter(string query)
        {
            if (string.IsNullOrEmpty(query))
            {
                return query;
            }
            // These are plain substring replacements, so any occurrence, inside string literals
            // too, is rewritten. "dba.tKHK" does not contain "dba.KHK", so the order of these
            // lines does not matter.
            query = query.Replace("dba.KHK", "KHK");
            query = query.Replace("dba.USys", "USys");
            query = query.Replace("dba.sp", "sp");
            query = query.Replace("dba.tKHK", "tKHK");
            return query;
        }

        #endregion // IQueryFilter Members
    }
}
