namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Query filter that does no filtering on the query..
    /// </summary>
    public class QueryFilterNone : IQueryFilter
    {
        #region IQueryFilter Members

        /// <summary>
        /// Applies the query filter using the supplied query string.
        /// </summary>
        /// <param name="query">The un-altered query sting.</param>
        /// <returns>Returns the new query string.</returns>
        public string ApplyFilter(string query)
        {
            // This returns the query untouched, null included; a single shared instance is exposed
            // through QueryFilterCollection.QueryFilterNone.
            return query;
        }

        #endregion // IQueryFilter Members
    }
}
