namespace Renlarex.OfficeLine.Data
{
    using System;

    /// <summary>
    /// Flags: both behaviours can be set together, giving 3.
    /// </summary>
    [Flags]
    public enum GenericCommandBehaviour
    {
        None = 0,
        EmptyStringsAllowed = 1,
        NoQueryFilterRequired = 2,

        /// <summary>
        /// Name of another version; this version sends no default parameter values and does not
        /// act on it.
        /// </summary>
        NoDefaultValues = 4,
    }
}
