/*
 * Adapts the user-management service from ApplicationManagementServiceFactory to
 * IDatabaseUserService, asking the factory for an instance on every call. Plain users are created
 * with an empty password, and the default-user methods always work on the fixed name DEFAULTUSER.
 */
using System;
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    internal class DatabaseUserServiceProxy : IDatabaseUserService
    {
        private const string DefaultUserName = "DEFAULTUSER";

        private readonly InstanceFactory<IDatabaseUserManagementService> _factory;

        public DatabaseUserServiceProxy()
        {
            _factory = ApplicationManagementServiceFactory.DatabaseUserService();
        }

        public DatabaseUser CreateDatabaseUser(string userName, string databaseName)
        {
            return _factory.GetInstance().CreateDatabaseUser(userName, String.Empty, databaseName);
        }

        public bool RemoveDatabaseUser(string userName, string databaseName)
        {
            return _factory.GetInstance().RemoveDatabaseUser(userName, databaseName);
        }

        public bool TryCreateDefaultUser(string databaseName, string password)
        {
            // Success means the service returned a user object rather than null.
            return _factory.GetInstance().CreateDatabaseUser(DefaultUserName, password, databaseName) != null;
        }

        public bool TryDropDefaultUser(string databaseName)
        {
            return _factory.GetInstance().RemoveDatabaseUser(DefaultUserName, databaseName);
        }
    }
}
