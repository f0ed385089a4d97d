/*
 * Manages database roles by forwarding each request to the device's DataMethodsProvider and
 * returning whether the call succeeded.
 */
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    public class DatabaseRoleServiceSql : IDatabaseRoleManagementService
    {
        private readonly IGenericDevice _device;

        private readonly bool _forInternalNameUsage;

        public DatabaseRoleServiceSql(IGenericDevice device)
            : this(device, false)
        {
        }

        /// <summary>
        /// forInternalNameUsage makes CreateDatabaseRole also grant the new role SELECT on
        /// USysSetup.
        /// </summary>
        public DatabaseRoleServiceSql(IGenericDevice device, bool forInternalNameUsage)
        {
            _device = device;
            _forInternalNameUsage = forInternalNameUsage;
        }

        public bool CreateDatabaseRole(string roleName, string databaseName)
        {
            var operationResult = _device.DataMethodsProvider.TrySqlAddRole(roleName).IsSucceeded;

            // The grant runs only after the role was created, and its result replaces the first,
            // so true means both steps succeeded.
            if (operationResult && _forInternalNameUsage)
            {
                operationResult = _device.DataMethodsProvider.TrySqlGrantSelect("USysSetup", roleName).IsSucceeded;
            }

            return operationResult;
        }

        public bool RemoveDatabaseRole(string roleName, string databaseName)
        {
            return _device.DataMethodsProvider.TrySqlDropRole(roleName).IsSucceeded;
        }

        public bool AddMemberToRole(string memberName, string roleName, string databaseName)
        {
            // The provider takes the role before the member, which is the reverse of this method's
            // parameter order.
            return _device.DataMethodsProvider.TrySqlAddMemberToRole(roleName, memberName).IsSucceeded;
        }

        public bool RemoveMemberFromRole(string memberName, string roleName, string databaseName)
        {
            return _device.DataMethodsProvider.TrySqlDropMemberFromRole(roleName, memberName).IsSucceeded;
        }
    }
}
