/*
 * Import flags, one bit each, so options combine: for example, KeepNulls | FireTriggers equals 65.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    [Flags]
    public enum DataTableImportOptions
    {
        None = 0,
        KeepNulls = 1,
        KeepIdentity = 2,
        ClearBeforeImport = 4,
        AdjustFields = 8,
        SkipDuplicateKeyErrors = 16,
        IgnoreTransactions = 32,
        FireTriggers = 64
    }
}
