/*
 * Row state flags: Unchanged is 0, and the others are single bits that can combine.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    [Flags]
    public enum GenericRowState
    {
        Unchanged = 0,
        Modified = 1,
        Added = 2,
        Deleted = 4
    }
}
