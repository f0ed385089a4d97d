/*
 * Answers administration questions for the file database from connection state alone and refuses
 * every server-style operation. CanManageLogins and CanManageDatabases both delegate to
 * CanAdministrateDatabases, which reads the connection state of the device given to the
 * constructor. ValidateConnection instead judges the connection passed in. Every other member
 * throws the exception built by DataExceptionManager.NotSupported, whatever its arguments, so a
 * connected device reports these capabilities as true and still throws when the caller acts on
 * them. The device reference, set once at construction, is the only state.
 */
namespace Renlarex.OfficeLine.Data.Jet
{
    using System;
    using System.Collections.Generic;
    using Renlarex.Core.Tools;

    /// <summary>
    /// Database administration methods for the file database. Login, user, role, password, backup
    /// and single-user operations all throw NotSupported, including the Try variants, so callers
    /// must not expect a failed result state instead of an exception.
    /// </summary>
    public class JetDataMethodsProvider : IDataMethodsProvider
    {
        /// <summary>
        /// Device whose IsConnected flag decides every capability answer; nothing reassigns it
        /// after construction.
        /// </summary>
        private IGenericDevice _device;

        /// <summary>
        /// No null check is made here, so a null device fails only later, with a null reference
        /// when CanAdministrateDatabases reads IsConnected.
        /// </summary>
        public JetDataMethodsProvider(IGenericDevice device)
        {
            this._device = device;
        }

        /// <summary>
        /// The user id is ignored: any caller counts as an administrator once the device is
        /// connected, because the file database has no server-side permissions to check.
        /// </summary>
        public bool CanAdministrateDatabases(string userId)
        {
            // A device that is not yet open, or already closed, gives false here, and so do
            // CanManageLogins and CanManageDatabases because they forward to this method.
            if (!_device.IsConnected)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Follows the same connection-only rule as CanAdministrateDatabases, even though every
        /// login method below throws.
        /// </summary>
        public bool CanManageLogins(string userId)
        {
            // Because this can return true, a caller that gates on it alone will still reach the
            // throwing login methods below.
            return CanAdministrateDatabases(userId);
        }

        /// <summary>
        /// Follows the same connection-only rule as CanAdministrateDatabases.
        /// </summary>
        public bool CanManageDatabases(string userId)
        {
            return CanAdministrateDatabases(userId);
        }

        /// <summary>
        /// The existence of a database user cannot be checked, and this throws rather than
        /// returning false, so it cannot serve as a probe before creating a user.
        /// </summary>
        public bool DBUserExists(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }
        /// <summary>
        /// A null connection is reported as invalid instead of throwing.
        /// </summary>
        public bool ValidateConnection(IGenericConnection connection)
        {
            // The null check must come first, because reading IsConnected on a null connection
            // would throw instead of reporting the connection as invalid.
            if (connection == null)
            {
                return false;
            }
            // Only the passed connection's own flag is read; the device held by this class is not
            // consulted, so a connection from another device is judged on its own state.
            if (connection.IsConnected)
            {
                return true;
            }
            return false;
        }

        /// <summary>
        /// Single-user and multi-user switching queries are not produced; both throw instead of
        /// returning an empty query.
        /// </summary>
        public string GetSetSingleUserQuery()
        {
            throw DataExceptionManager.NotSupported();
        }

        public string GetSetMultiUserQuery()
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The backup and restore builders never look at the file name, so they throw even for a
        /// null or empty name.
        /// </summary>
        public string GetBackUpDeviceQuery(string backupFileName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public string GetRestoreDeviceQuery(string backupFileName)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The Try overloads throw as well; none of them returns a failed state.
        /// </summary>
        public IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The overloads that take an elevated device ignore that device and throw exactly like the
        /// plain ones.
        /// </summary>
        public IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlGrantLogin(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlDropLogin(string loginId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlDropLogin(string loginId, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlCreateUser(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlCreateUserWithoutLogin(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlDropUser(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlSetPassword(string userId, string oldPassword, string newPassword)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlSetPassword(string userId, string oldPassword, string newPassword, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlAddMemberToRole(string roleName, string memberName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlDropMemberFromRole(string roleName, string memberName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlAddRole(string roleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlDropRole(string roleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IDataAccessResultState TrySqlGrantSelect(string tableName, string userid)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The void variants throw the same exception as the Try variants, so choosing one form
        /// over the other changes nothing in error handling.
        /// </summary>
        public void SqlCreateLogin(NamePasswordCredential credentials)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlGrantLogin(string userId)
        {
            throw DataExceptionManager.NotSupported();

        }

        public void SqlDropLogin(string loginId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlDropLogin(string loginId, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlCreateUser(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlDropUser(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlSetPassword(string userId, string oldPassword, string newPassword)
        {
            throw DataExceptionManager.NotSupported();
        }
        public void SqlSetPassword(string userId, string oldPassword, string newPassword, IGenericDevice elevatedDevice)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlAddMemberToRole(string roleName, string memberName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlDropMemberFromRole(string roleName, string memberName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlAddRole(string roleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void SqlDropRole(string roleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public void RestoreUserLogin(string userId)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// These listing methods are not iterators, so the exception is raised at the call itself,
        /// not later when the result would be enumerated.
        /// </summary>
        public IEnumerable<Tuple<string, string>> SqlGetUsers(NamePasswordCredential credentials)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The validateRoleName callback is never invoked before the throw.
        /// </summary>
        public IEnumerable<string> SqlGetDatabaseRoles(Func<string, bool> validateRoleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IEnumerable<Tuple<string, string>> SqlGetRoleMember()
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// Membership and system-role checks throw rather than answering false, so a caller cannot
        /// read the exception as a no.
        /// </summary>
        public bool SqlIsUserInRole(string roleName, string userName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public bool SqlIsSystemRole(string roleName)
        {
            throw DataExceptionManager.NotSupported();
        }

        public IEnumerable<string> SqlGetSysAdminRoleMembers(NamePasswordCredential credentials)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// Windows group lookups are refused in the same way, whether or not credentials or a user
        /// name are supplied.
        /// </summary>
        public IEnumerable<string> SqlGetNtGroups()
        {
            throw DataExceptionManager.NotSupported();
        }

        public IEnumerable<string> SqlGetNtGroupMembership(NamePasswordCredential credentials, string userName)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// The void grant method throws the same exception as TrySqlGrantSelect.
        /// </summary>
        public void SqlGrantSelect(string tableName, string userid)
        {
            throw DataExceptionManager.NotSupported();
        }

        /// <summary>
        /// Even this query throws, so callers have to check CanManageLogins or catch NotSupported
        /// before asking about elevation.
        /// </summary>
        public bool IsElevatedDeviceRequired()
        {
            throw DataExceptionManager.NotSupported();
        }
    }
}
