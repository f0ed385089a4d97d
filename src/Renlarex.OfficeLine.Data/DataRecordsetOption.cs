namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// None is the default; UseServer is the only alternative.
    /// </summary>
    public enum DataRecordsetOption
    {
        None = 0,
        UseServer,

        /// <summary>
        /// Name of another version for <see cref="None"/>: a client-side cursor.
        /// </summary>
        UseClient = None
    }
}
