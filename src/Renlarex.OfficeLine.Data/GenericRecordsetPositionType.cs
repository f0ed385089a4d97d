namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Current is 0, so it is the default position.
    /// </summary>
    public enum GenericRecordsetPositionType
    {
        Current = 0,
        First,
        Last,

        /// <summary>
        /// Name of another version for <see cref="Current"/>: a move relative to the current
        /// row.
        /// </summary>
        Next = Current,
    }
}
