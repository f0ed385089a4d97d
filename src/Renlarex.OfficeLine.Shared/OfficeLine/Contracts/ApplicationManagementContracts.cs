using System.Collections.Generic;

namespace Renlarex.OfficeLine.Contracts
{
    /// <summary>
    /// Contracts of the application management services. Their implementations live in the
    /// application management client assembly, which ApplicationManagementServiceFactory loads by
    /// type name.
    /// </summary>
    public interface ISubscriptionInfoService
    {
        IEnumerable<SubscriptionInfo> GetSubscriptionInfo();
    }

    /// <summary>
    /// One subscription of the customer as the management service reports it.
    /// </summary>
    public class SubscriptionInfo
    {
    }

    public interface IDatabaseManagementService
    {
        DatabaseInfo GetDatabase(string name);

        IEnumerable<DatabaseInfo> GetDatabases();

        DatabaseInfo CreateDatabase(string name, string edition);

        DatabaseInfo ResizeDatabase(string name, string edition);

        bool RemoveDatabase(string name);
    }

    /// <summary>
    /// A database as the management service reports it.
    /// </summary>
    public class DatabaseInfo
    {
    }

    public interface IDatabaseUserManagementService
    {
        DatabaseUser CreateDatabaseUser(string userName, string password, string databaseName);

        bool RemoveDatabaseUser(string userName, string databaseName);
    }

    public class DatabaseUser
    {
        public string LoginName { get; set; }

        public string UserName { get; set; }
    }

    public interface IApplicationUserService
    {
        IEnumerable<ApplicationUser> GetApplicationUsers();
    }

    public class ApplicationUser
    {
        public string Identifier { get; set; }

        public bool IsAdministrator { get; set; }
    }

    public interface IDatabaseUserCredentialService
    {
        DatabaseUserCredentials GetDatabaseUserCredentials(string userName, string databaseName);
    }

    public class DatabaseUserCredentials
    {
        public string LoginName { get; set; }

        public string LoginPassword { get; set; }
    }
}
