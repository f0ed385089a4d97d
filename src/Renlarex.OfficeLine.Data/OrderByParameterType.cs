namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Sort direction of an ORDER BY field; Ascending is 0 and the default.
    /// </summary>
    public enum OrderByParameterType
    {
        Ascending = 0,
        Descending
    }
}
