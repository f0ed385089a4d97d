/*
 * Supplies the connection string for a given target and name-password credential.
 */
namespace Renlarex.OfficeLine.Data
{
    using Renlarex.Core.Tools;

    public interface IConnectionStringProvider
    {
        string GetConnectionString(ConnectionStringTarget target, NamePasswordCredential namePasswordCredential);
    }
}
