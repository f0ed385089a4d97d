/*
 * Groups the database operations reached through IGenericDevice.DataMethodsProvider: checks of
 * user rights, connection validation, SQL text for single-user and multi-user mode and for backup
 * and restore, DDL for logins, users, passwords and roles, and queries on the system tables. Most
 * DDL operations come in pairs, a void method and a Try variant that returns an
 * IDataAccessResultState instead. Several operations also take an elevatedDevice, and
 * IsElevatedDeviceRequired tells callers whether they need to supply one.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using System.Collections.Generic;
    using Renlarex.Core.Tools;
    
    public interface IDataMethodsProvider
    {
        #region DatabaseUserPossiblities

        /// <summary>
        /// Three of these rights checks match IDatabaseUserPossibilitiesProvider; DBUserExists is
        /// found only here.
        /// </summary>
        bool CanAdministrateDatabases(string userId);
        bool CanManageLogins(string userId);
        bool CanManageDatabases(string userId);
        bool DBUserExists(string userId);

        #endregion

        bool ValidateConnection(IGenericConnection connection);

        /// <summary>
        /// These return SQL text as strings. A caller can run that text, for example, through
        /// IGenericConnection.ExecuteNonQuery(string).
        /// </summary>
        string GetSetSingleUserQuery();
        string GetSetMultiUserQuery();

        /// <summary>
        /// The backup file name goes into the returned query text.
        /// </summary>
        string GetBackUpDeviceQuery(string backupFileName);
        string GetRestoreDeviceQuery(string backupFileName);

        #region Sql Specific DDL's

        #region Logins
        void SqlCreateLogin(NamePasswordCredential credentials);
        /// <summary>
        /// The elevatedDevice overloads let a caller run the statement on another device instead of
        /// the one behind this provider.
        /// </summary>
        void SqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice);
        IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials);
        IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice);

        void SqlGrantLogin(String userId);
        IDataAccessResultState TrySqlGrantLogin(String userId);

        void SqlDropLogin(String loginId);
        void SqlDropLogin(String loginId, IGenericDevice elevatedDevice);
        IDataAccessResultState TrySqlDropLogin(String loginId);
        IDataAccessResultState TrySqlDropLogin(String loginId, IGenericDevice elevatedDevice);
        #endregion Logins

        #region Users
        void SqlCreateUser(String userId);
        IDataAccessResultState TrySqlCreateUser(string userId);
        /// <summary>
        /// Creating a user without a login exists only as a Try variant, with no void counterpart.
        /// </summary>
        IDataAccessResultState TrySqlCreateUserWithoutLogin(String userId);

        void SqlDropUser(String userId);
        IDataAccessResultState TrySqlDropUser(string userId);
        #endregion Users

        #region Passwords
        /// <summary>
        /// The old and the new password are passed as plain strings, with no credential object.
        /// </summary>
        void SqlSetPassword(String userId, String oldPassword, String newPassword);
        void SqlSetPassword(String userId, String oldPassword, String newPassword, IGenericDevice elevatedDevice);
        IDataAccessResultState TrySqlSetPassword(String userId, String oldPassword, String newPassword);
        IDataAccessResultState TrySqlSetPassword(String userId, String oldPassword, String newPassword, IGenericDevice elevatedDevice);
        #endregion Passwords

        #region Roles
        void SqlAddMemberToRole(String roleName, String memberName);
        IDataAccessResultState TrySqlAddMemberToRole(String roleName, String memberName);

        void SqlDropMemberFromRole(String roleName, String memberName);
        IDataAccessResultState TrySqlDropMemberFromRole(String roleName, String memberName);

        void SqlAddRole(String roleName);
        IDataAccessResultState TrySqlAddRole(String roleName);

        void SqlDropRole(String roleName);
        IDataAccessResultState TrySqlDropRole(String roleName);
        #endregion Roles

        void RestoreUserLogin(string userId);
        #endregion Sql Specific DDL's

        #region Sql Specific Selects for System Table Information

        IEnumerable<Tuple<String, String>> SqlGetUsers(NamePasswordCredential credentials);
        /// <summary>
        /// validateRoleName is a callback that receives a role name and returns whether to keep it.
        /// </summary>
        IEnumerable<String> SqlGetDatabaseRoles(Func<string, bool> validateRoleName);
        IEnumerable<Tuple<string, string>> SqlGetRoleMember();
        bool SqlIsUserInRole(String roleName, String userName);
        bool SqlIsSystemRole(String roleName);
        IEnumerable<String> SqlGetSysAdminRoleMembers(NamePasswordCredential credentials);

        /// <summary>
        /// SqlGetNtGroups takes no credential, unlike SqlGetNtGroupMembership and SqlGetUsers.
        /// </summary>
        IEnumerable<String> SqlGetNtGroups();
        IEnumerable<String> SqlGetNtGroupMembership(NamePasswordCredential credentials, String userName);

        #endregion Sql Specific Selects for System Table Information

        void SqlGrantSelect(string tableName, string userid);
        IDataAccessResultState TrySqlGrantSelect(string tableName, string userid);

        bool IsElevatedDeviceRequired();
    }
}
