namespace Renlarex.OfficeLine.Data
{
    using System;

    /// <summary>
    /// Flags: these options can be combined bitwise.
    /// </summary>
    [Flags]
    public enum DataTableCopyOptions
    {
        None = 0,
        IgnoreUserDefinedFields = 1,
        AllowEmptyStrings = 2,

        /// <summary>
        /// Name of another version; this version never copies auto-increment columns and does
        /// not act on it.
        /// </summary>
        KeepAutoIncrement = 4
    }
}
