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
        AllowEmptyStrings = 2
    }
}
