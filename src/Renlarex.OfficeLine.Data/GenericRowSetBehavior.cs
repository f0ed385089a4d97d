/*
 * Flags for row sets; EmptyStringsToNull is the only bit.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    [Flags]
    public enum GenericRowSetBehavior
    {
        None = 0,
        EmptyStringsToNull = 1
    }
}
