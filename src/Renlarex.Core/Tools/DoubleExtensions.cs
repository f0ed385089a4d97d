using System;

namespace Renlarex.Core.Tools
{
    public static class DoubleExtensions
    {
        /// <summary>
        /// Checks if double is aproximetly equals to the given value by using acceptable variance.
        /// </summary>
        public static bool ApproximatelyEquals(this double x, double y, double acceptableVariance)
        {
            // The bound is inclusive: 1.0 and 1.1 with variance 0.1 compare equal only if
            // floating-point rounding keeps the difference at or below 0.1.
            return Math.Abs(x - y) <= acceptableVariance;
        }
    }
}
