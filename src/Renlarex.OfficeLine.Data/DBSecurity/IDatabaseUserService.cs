using System;
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    /// <summary>
    /// Creates and removes the database users of a data source, including its default user; see
    /// <see cref="DatabaseUserServiceFactory"/>.
    /// </summary>
    public interface IDatabaseUserService
    {
        DatabaseUser CreateDatabaseUser(string userName, string databaseName);
        bool RemoveDatabaseUser(string userName, string databaseName);
        bool TryCreateDefaultUser(string databaseName, string password);
        bool TryDropDefaultUser(string databaseName);
    }

    /// <summary>
    /// The database rights a user gets besides the application's own: none, or reading all
    /// tables (role db_datareader).
    /// </summary>
    public enum DatabaseRights
    {
        None = 0,
        Read = 1,
        Default = None
    }

    /// <summary>
    /// Names of the default user of a data source. Logins are shared by all databases of a
    /// server, so the name carries the data source's name.
    /// </summary>
    public static class DatabaseUserHelper
    {
        private const string DefaultUserNamePrefix = "DEFAULTUSER_";

        public static string GetDefaultUserName(string dataSourceName)
        {
            return DefaultUserNamePrefix + dataSourceName;
        }

        public static bool IsDefaultUserName(string userName, string dataSourceName)
        {
            return string.Equals(userName, GetDefaultUserName(dataSourceName), StringComparison.OrdinalIgnoreCase);
        }
    }
}
