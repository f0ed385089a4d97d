using Renlarex.Core.Tools;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// The part calls Core's string helpers as extension methods on the string; these forward to
    /// them.
    /// </summary>
    internal static class CoreStringHelperExtensions
    {
        /// <summary>
        /// Forwards to <see cref="StringHelper.EqualsIgnCase"/>.
        /// </summary>
        public static bool EqualsIgnCase(this string value1, string value2)
        {
            return StringHelper.EqualsIgnCase(value1, value2);
        }

        /// <summary>
        /// Reads the named argument of a "Name=Value;..." expression; forwards to
        /// <see cref="Expression.GetParameter(string, string)"/>.
        /// </summary>
        public static string GetParameter(this string expression, string argument)
        {
            return Expression.GetParameter(expression, argument);
        }
    }
}
