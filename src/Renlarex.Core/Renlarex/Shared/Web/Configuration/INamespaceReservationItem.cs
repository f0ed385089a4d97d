namespace Renlarex.Shared.Web.Configuration
{
    /// <summary>
    /// A URL prefix with its access rules.
    /// </summary>
    public interface INamespaceReservationItem
    {
        string UrlPrefix { get; }

        ISddlItem SddlDefinition { get; }
    }
}
