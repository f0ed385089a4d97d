using System;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Query filter that strips the "READUNCOMMITTED" table level lock.
    /// </summary>
    public class QueryFilterReadUncommitted : IQueryFilter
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

            // Only this exact spelling is removed; a variant with spaces or in lower case passes
            // through unchanged.
            const string uncommitedLock = "WITH(READUNCOMMITTED)";
            return query.Replace(uncommitedLock, string.Empty);
        }

        #endregion // IQueryFilter Members
    }
}
