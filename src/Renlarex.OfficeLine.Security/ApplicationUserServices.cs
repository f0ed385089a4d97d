using System.Collections.Generic;
using System.Linq;
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Application users of an on-premises SQL Server database: the users the security root has
    /// loaded; administrators are those who may administrate databases.
    /// </summary>
    internal class ApplicationUserServiceSqlServer : IApplicationUserService
    {
        private readonly OLSecurity _securityRoot;

        public ApplicationUserServiceSqlServer(OLSecurity securityRoot)
        {
            _securityRoot = securityRoot;
        }

        public IEnumerable<ApplicationUser> GetApplicationUsers()
        {
            return _securityRoot.Users.Select(user => new ApplicationUser
            {
                Identifier = user.Name,
                IsAdministrator = _securityRoot.Device.DatabaseUserPossibilities.CanAdministrateDatabases(user.Name)
            }).ToList();
        }
    }

    /// <summary>
    /// Application users from the application management service, whose client assembly is
    /// loaded by type name.
    /// </summary>
    internal class ApplicationUserServiceProxy : IApplicationUserService
    {
        readonly InstanceFactory<IApplicationUserService> _factory;

        public ApplicationUserServiceProxy()
        {
            _factory = ApplicationManagementServiceFactory.ApplicationUserService();
        }

        public IEnumerable<ApplicationUser> GetApplicationUsers()
        {
            return _factory.GetInstance().GetApplicationUsers();
        }
    }
}
