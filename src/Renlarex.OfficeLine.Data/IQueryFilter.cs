namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Rewrites a query text before it is sent to the server, e.g. to strip owner prefixes or add
    /// hints. Filters can be chained by a <see cref="QueryFilterCollection"/>.
    /// </summary>
    public interface IQueryFilter
    {
        string ApplyFilter(string query);
    }
}
