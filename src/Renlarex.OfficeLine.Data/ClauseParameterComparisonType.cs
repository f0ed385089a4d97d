/*
 * Comparison operators for clause parameters, numbered 1 to 10. Unequal and LessOrEqualsThan carry
 * the same values as NotEquals and LessOrEqals, so they compare equal.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    [Serializable]
    public enum ClauseParameterComparisonType
    {
        Equals = 1,
        NotEquals = 2,
        GreaterThen = 3,
        LessThen = 4,
        GreaterOrEqals = 5,
        LessOrEqals = 6,
        Like = 7,
        NotLike = 8,
        Between = 9,
        NotBetween = 10,

        // Names of another version:
        Unknown = 0,
        Unequal = NotEquals,
        LessOrEqualsThan = LessOrEqals,
    }
}
