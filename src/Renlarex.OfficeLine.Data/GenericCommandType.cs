namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// SqlString is 0, so it is the default command type.
    /// </summary>
    public enum GenericCommandType
    {
        SqlString = 0,
        StoredProc,

        /// <summary>
        /// Name of another version for <see cref="StoredProc"/>.
        /// </summary>
        Stp = StoredProc,
        StoredProcedure = StoredProc,
    }
}
