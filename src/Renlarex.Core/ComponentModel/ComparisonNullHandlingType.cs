/*
 * Lists the three ways a comparison can treat null operands.
 */
using JetBrains.Annotations;

namespace Renlarex.Core.ComponentModel
{
    public enum ComparisonNullHandlingType
    {
        NullAsMin,
        NullAsMax,
        NullFails
    }
}
