namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// None means that no conflict check is done when updating.
    /// </summary>
    public enum DataConcurrencyHandling
    {
        None = 0,
        FieldLevel,
        RowLevel,

        /// <summary>
        /// Name of another version for <see cref="None"/>.
        /// </summary>
        FreeLocking = None
    }
}
