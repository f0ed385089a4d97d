namespace Renlarex.OfficeLine.Shared.Data
{
    /// <summary>
    /// How an update or delete statement finds its row (see TableInfo.UpdateConstraint).
    /// </summary>
    public enum DataUpdateConstraint
    {
        NotUpdateable = 0,
        ByPrimaryKey,
        ByRowVersion,

        /// <summary>
        /// Name of another version for <see cref="NotUpdateable"/>.
        /// </summary>
        None = NotUpdateable
    }
}
