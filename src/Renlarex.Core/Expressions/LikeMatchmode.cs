namespace Renlarex.Core.Expressions
{
    /// <summary>
    /// Defines the matching modes for like expressions.
    /// </summary>
    public enum LikeMatchmode
    {
        /// <summary>
        /// The value must meet entirely the result of the expression.
        /// </summary>
        Exact,

        /// <summary>
        /// The value must meet the begin of the result of the expression.
        /// </summary>
        StartsWith,

        /// <summary>
        /// The value must meet the end of the result of the expression.
        /// </summary>
        EndsWith,

        /// <summary>
        /// The value must meet any part of the result of the expression.
        /// </summary>
        Any
    }
}
