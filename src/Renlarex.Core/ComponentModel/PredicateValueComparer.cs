/*
 * Turns two arbitrary values into a single sign value (negative, zero or positive) and then tests
 * that sign against the requested operator. Nulls are placed by the null-handling mode. Two values
 * of exactly the same IComparable type use their own ordering. Every other pair is compared
 * ordinally by its ToString text.
 */
using System;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     PredicateValueComparer
    /// </summary>
    public static class PredicateValueComparer
    {
        /// <summary>
        ///     Comparer
        /// </summary>
        /// <param name="xValue">The x value.</param>
        /// <param name="yValue">The y value.</param>
        /// <param name="operatorType">The operator.</param>
        /// <param name="nullHandlingType">Type of the null handling.</param>
        /// <returns></returns>
        public static bool Compare(object xValue, object yValue, ComparisonOperatorType operatorType,
            ComparisonNullHandlingType nullHandlingType)
        {
            int result;

            // Two nulls count as equal in every mode, so Equal and LessThanOrEqual are true and
            // NonEqual is false.
            if (xValue == null)
            {
                if (yValue == null)
                {
                    result = 0;
                }
                else
                {
                    // With NullAsMin, a null x and a y of 5 give -1, so LessThan is true. Any mode
                    // other than NullAsMin or NullAsMax returns false at once for every operator,
                    // including NonEqual.
                    switch (nullHandlingType)
                    {
                        case ComparisonNullHandlingType.NullAsMin:
                            result = -1;
                            break;
                        case ComparisonNullHandlingType.NullAsMax:
                            result = 1;
                            break;
                        default: // ComparisonNullHandlingType.NullAsException
                            return false;
                    }
                }
            }
            else if (yValue == null)
            {
                // This mirrors the branch above with the signs reversed, because here the null
                // value is on the y side.
                switch (nullHandlingType)
                {
                    case ComparisonNullHandlingType.NullAsMin:
                        result = 1;
                        break;
                    case ComparisonNullHandlingType.NullAsMax:
                        result = -1;
                        break;
                    default: // ComparisonNullHandlingType.NullAsException
                        return false;
                }
            }
            else if (xValue is IComparable && xValue.GetType().Equals(yValue.GetType()))
            {
                result = ((IComparable) xValue).CompareTo(yValue);
            }
            else
            {
                result = string.Compare(xValue.ToString(), yValue.ToString(), StringComparison.Ordinal);
            }
            // An operator value not listed here returns false.
            switch (operatorType)
            {
                case ComparisonOperatorType.Equal:
                    return result == 0;
                case ComparisonOperatorType.NonEqual:
                    return result != 0;
                case ComparisonOperatorType.GreaterThan:
                    return result > 0;
                case ComparisonOperatorType.GreaterThanOrEqual:
                    return result >= 0;
                case ComparisonOperatorType.LessThan:
                    return result < 0;
                case ComparisonOperatorType.LessThanOrEqual:
                    return result <= 0;
                default:
                    return false;
            }
        }
    }
}
