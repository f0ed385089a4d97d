namespace Renlarex.Shared.Web.Configuration
{
    using System.Collections.Generic; 

    /// <summary>
    /// The access rules both as single entries and as SDDL text.
    /// </summary>
    public interface ISddlItem
    {
        IEnumerable<SddlAce> SddlAces { get; }

        string Sddl { get; }
    }
}
