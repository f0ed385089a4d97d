/*
 * Every public Sql* operation asks a version-specific builder for statement text and hands it to
 * Execute. Execute runs it on the elevated device if one is passed, otherwise on the device given
 * at construction. Each Try* variant wraps the same call and turns any exception into a failed
 * result state instead of throwing. The permission checks all go through IsServerRoleMember, which
 * returns false when the device is not connected. The Get*Query maintenance methods only build
 * text and leave running it to the caller.
 */
namespace Renlarex.OfficeLine.Data.Sql
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using Renlarex.Core.Tools;

    /// <summary>
    /// Base of the SQL Server data methods providers. It runs the DDL statements that the derived
    /// classes build for their server version, on the device's connection or on an elevated
    /// device, and answers the permission and catalogue questions that are the same for every
    /// version. Values go to the server as parameters; names become bracketed identifiers.
    /// </summary>
    public abstract class SqlDataMethodsProvider : IDataMethodsProvider
    {
        /// <summary>
        /// Fixed at construction. Permission checks, catalogue reads, DatabaseIdentifier and every
        /// statement run without an elevated device use this device.
        /// </summary>
        private readonly IGenericDevice _device;

        protected SqlDataMethodsProvider(IGenericDevice device)
        {
            _device = device;
        }

        protected IGenericDevice Device
        {
            get { return _device; }
        }

        #region Statement builders of the server versions

        /// <summary>
        /// Derived classes return complete statement text for their server version. The base passes
        /// the raw names and passwords through unchanged, so any quoting of them is up to the
        /// builder.
        /// </summary>
        protected abstract string GetCreateLoginQuery(NamePasswordCredential credentials);
        protected abstract string GetCreateUserQuery(string userId);
        protected abstract string GetCreateUserWithoutLoginQuery(string userId);
        protected abstract string GetDropLoginQuery(string loginId);
        protected abstract string GetDropUserQuery(string userId);
        protected abstract string GetSetPasswordQuery(string loginId, string oldPassword, string newPassword);
        protected abstract string GetGrantLoginQuery(string userId);
        protected abstract string GetAddMemberToRoleQuery(string roleName, string memberName);
        protected abstract string GetDropMemberFromRoleQuery(string roleName, string memberName);
        protected abstract string GetAddRoleQuery(string roleName);
        protected abstract string GetDropRoleQuery(string roleName);
        protected abstract string GetRestoreUserLoginQuery(string userId);

        #endregion

        #region DatabaseUserPossiblities

        /// <summary>
        /// Members of the sysadmin server role administrate databases.
        /// </summary>
        public virtual bool CanAdministrateDatabases(string userId)
        {
            // IS_SRVROLEMEMBER checks membership of a fixed server role; the securityadmin and
            // dbcreator checks below build on this one.
            return IsServerRoleMember("sysadmin", userId);
        }

        public virtual bool CanManageLogins(string userId)
        {
            // Short-circuits: a sysadmin gets true after one query; anyone else costs a second
            // round trip for securityadmin.
            return CanAdministrateDatabases(userId) || IsServerRoleMember("securityadmin", userId);
        }

        public virtual bool CanManageDatabases(string userId)
        {
            return CanAdministrateDatabases(userId) || IsServerRoleMember("dbcreator", userId);
        }

        public virtual bool DBUserExists(string userId)
        {
            // Matches any principal in the current database by name alone, so a role of that name
            // also counts. Unlike IsServerRoleMember, it does not check IsConnected first.
            IGenericCommand command = _device.GenericConnection.CreateSqlStringCommand("SELECT 1 FROM sys.database_principals WHERE name = @p1");
            command.AppendInParameter("p1", typeof(string), userId);
            using (IGenericReader reader = command.ExecuteReader())
            {
                return reader.Read();
            }
        }

        private bool IsServerRoleMember(string roleName, string userId)
        {
            // A disconnected device makes every permission check report false rather than throw.
            if (!_device.IsConnected)
            {
                return false;
            }

            IGenericCommand command = _device.GenericConnection.CreateSqlStringCommand("SELECT IS_SRVROLEMEMBER(@p1, @p2) AS IsMember");
            command.AppendInParameter("p1", typeof(string), roleName);
            command.AppendInParameter("p2", typeof(string), userId);
            using (IGenericReader reader = command.ExecuteReader())
            {
                // The single row is read before GetInt32, and only a result of exactly 1 counts as
                // membership; 0 gives false.
                return reader.Read() && reader.GetInt32(0) == 1;
            }
        }

        #endregion

        public abstract bool ValidateConnection(IGenericConnection connection);

        #region Database maintenance statements

        public virtual string GetSetSingleUserQuery()
        {
            // ROLLBACK IMMEDIATE rolls back other sessions' open transactions, so the switch to
            // single user does not wait for them. Run GetSetMultiUserQuery afterwards to reopen
            // the database.
            return string.Format(CultureInfo.InvariantCulture, "ALTER DATABASE {0} SET SINGLE_USER WITH ROLLBACK IMMEDIATE", DatabaseIdentifier);
        }

        public virtual string GetSetMultiUserQuery()
        {
            return string.Format(CultureInfo.InvariantCulture, "ALTER DATABASE {0} SET MULTI_USER", DatabaseIdentifier);
        }

        public virtual string GetBackUpDeviceQuery(string backupFileName)
        {
            // WITH INIT overwrites the backup sets already in the file. The file name is embedded
            // into the text as a literal by SqlStrings.ToSqlString.
            return string.Format(CultureInfo.InvariantCulture, "BACKUP DATABASE {0} TO DISK = {1} WITH INIT", DatabaseIdentifier, SqlStrings.ToSqlString(backupFileName, true));
        }

        public virtual string GetRestoreDeviceQuery(string backupFileName)
        {
            // WITH REPLACE lets the restore overwrite an existing database of the configured name.
            return string.Format(CultureInfo.InvariantCulture, "RESTORE DATABASE {0} FROM DISK = {1} WITH REPLACE", DatabaseIdentifier, SqlStrings.ToSqlString(backupFileName, true));
        }

        private string DatabaseIdentifier
        {
            // Read on every call, so a change to the device's configured database name shows up in
            // the next generated statement. A null name yields "[]".
            get { return Identifier(_device.SourceConfiguration.DatabaseName); }
        }

        #endregion

        #region Logins

        public void SqlCreateLogin(NamePasswordCredential credentials)
        {
            // A null elevated device makes Execute fall back to the own device.
            SqlCreateLogin(credentials, null);
        }

        public void SqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice)
        {
            // Within this class only this operation checks its argument up front; the others hand
            // their arguments straight to the builders.
            if (credentials == null) throw DataExceptionManager.ArgumentNull("credentials");

            Execute(GetCreateLoginQuery(credentials), elevatedDevice);
        }

        public IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials)
        {
            // The ArgumentNull thrown for a null credential is caught here too and comes back as a
            // failed result state.
            return TryExecute(() => SqlCreateLogin(credentials));
        }

        public IDataAccessResultState TrySqlCreateLogin(NamePasswordCredential credentials, IGenericDevice elevatedDevice)
        {
            return TryExecute(() => SqlCreateLogin(credentials, elevatedDevice));
        }

        public void SqlGrantLogin(string userId)
        {
            // Always runs on the own device; no elevated overload exists for granting.
            Execute(GetGrantLoginQuery(userId), null);
        }

        public IDataAccessResultState TrySqlGrantLogin(string userId)
        {
            return TryExecute(() => SqlGrantLogin(userId));
        }

        public void SqlDropLogin(string loginId)
        {
            SqlDropLogin(loginId, null);
        }

        public void SqlDropLogin(string loginId, IGenericDevice elevatedDevice)
        {
            Execute(GetDropLoginQuery(loginId), elevatedDevice);
        }

        public IDataAccessResultState TrySqlDropLogin(string loginId)
        {
            return TryExecute(() => SqlDropLogin(loginId));
        }

        public IDataAccessResultState TrySqlDropLogin(string loginId, IGenericDevice elevatedDevice)
        {
            return TryExecute(() => SqlDropLogin(loginId, elevatedDevice));
        }

        #endregion

        #region Users

        public void SqlCreateUser(string userId)
        {
            Execute(GetCreateUserQuery(userId), null);
        }

        public IDataAccessResultState TrySqlCreateUser(string userId)
        {
            return TryExecute(() => SqlCreateUser(userId));
        }

        public IDataAccessResultState TrySqlCreateUserWithoutLogin(string userId)
        {
            // This operation exists only in its Try form, so it runs the builder and Execute
            // directly.
            return TryExecute(() => Execute(GetCreateUserWithoutLoginQuery(userId), null));
        }

        public void SqlDropUser(string userId)
        {
            Execute(GetDropUserQuery(userId), null);
        }

        public IDataAccessResultState TrySqlDropUser(string userId)
        {
            return TryExecute(() => SqlDropUser(userId));
        }

        #endregion

        #region Passwords

        public void SqlSetPassword(string userId, string oldPassword, string newPassword)
        {
            SqlSetPassword(userId, oldPassword, newPassword, null);
        }

        public void SqlSetPassword(string userId, string oldPassword, string newPassword, IGenericDevice elevatedDevice)
        {
            // Both the old and the new password go to the builder; what it does with the old one
            // is up to the server-version class.
            Execute(GetSetPasswordQuery(userId, oldPassword, newPassword), elevatedDevice);
        }

        public IDataAccessResultState TrySqlSetPassword(string userId, string oldPassword, string newPassword)
        {
            return TryExecute(() => SqlSetPassword(userId, oldPassword, newPassword));
        }

        public IDataAccessResultState TrySqlSetPassword(string userId, string oldPassword, string newPassword, IGenericDevice elevatedDevice)
        {
            return TryExecute(() => SqlSetPassword(userId, oldPassword, newPassword, elevatedDevice));
        }

        #endregion

        #region Roles

        public void SqlAddMemberToRole(string roleName, string memberName)
        {
            Execute(GetAddMemberToRoleQuery(roleName, memberName), null);
        }

        public IDataAccessResultState TrySqlAddMemberToRole(string roleName, string memberName)
        {
            return TryExecute(() => SqlAddMemberToRole(roleName, memberName));
        }

        public void SqlDropMemberFromRole(string roleName, string memberName)
        {
            Execute(GetDropMemberFromRoleQuery(roleName, memberName), null);
        }

        public IDataAccessResultState TrySqlDropMemberFromRole(string roleName, string memberName)
        {
            return TryExecute(() => SqlDropMemberFromRole(roleName, memberName));
        }

        public void SqlAddRole(string roleName)
        {
            Execute(GetAddRoleQuery(roleName), null);
        }

        public IDataAccessResultState TrySqlAddRole(string roleName)
        {
            return TryExecute(() => SqlAddRole(roleName));
        }

        public void SqlDropRole(string roleName)
        {
            Execute(GetDropRoleQuery(roleName), null);
        }

        public IDataAccessResultState TrySqlDropRole(string roleName)
        {
            return TryExecute(() => SqlDropRole(roleName));
        }

        #endregion

        public void RestoreUserLogin(string userId)
        {
            // There is no Try variant, so failures propagate to the caller.
            Execute(GetRestoreUserLoginQuery(userId), null);
        }

        #region System table information

        public abstract IEnumerable<Tuple<string, string>> SqlGetUsers(NamePasswordCredential credentials);

        /// <summary>
        /// The database roles (not the application roles) whose names the delegate accepts; a
        /// null delegate accepts all.
        /// </summary>
        public virtual IEnumerable<string> SqlGetDatabaseRoles(Func<string, bool> validateRoleName)
        {
            var roles = new List<string>();
            // Type 'R' limits the result to database roles, and ORDER BY keeps it sorted, because
            // the filter preserves order. The list is filled completely before it is returned, so
            // the reader is already closed when the caller enumerates.
            using (IGenericReader reader = _device.GenericConnection.ExecuteReader("SELECT name FROM sys.database_principals WHERE type = 'R' ORDER BY name"))
            {
                while (reader.Read())
                {
                    string roleName = reader.GetString(0);
                    if (validateRoleName == null || validateRoleName(roleName))
                    {
                        roles.Add(roleName);
                    }
                }
            }
            return roles;
        }

        public abstract IEnumerable<Tuple<string, string>> SqlGetRoleMember();
        public abstract bool SqlIsUserInRole(string roleName, string userName);
        public abstract bool SqlIsSystemRole(string roleName);
        public abstract IEnumerable<string> SqlGetSysAdminRoleMembers(NamePasswordCredential credentials);
        public abstract IEnumerable<string> SqlGetNtGroups();
        public abstract IEnumerable<string> SqlGetNtGroupMembership(NamePasswordCredential credentials, string userName);

        #endregion

        public void SqlGrantSelect(string tableName, string userid)
        {
            // Each name is bracketed as a whole, so "dbo.T" becomes "[dbo.T]": a single
            // identifier, not a schema-qualified table.
            Execute(string.Format(CultureInfo.InvariantCulture, "GRANT SELECT ON {0} TO {1}", Identifier(tableName), Identifier(userid)), null);
        }

        public IDataAccessResultState TrySqlGrantSelect(string tableName, string userid)
        {
            return TryExecute(() => SqlGrantSelect(tableName, userid));
        }

        public abstract bool IsElevatedDeviceRequired();

        #region Helpers

        /// <summary>
        /// Runs the statement on the elevated device when one is given, otherwise on the device.
        /// </summary>
        protected void Execute(string sql, IGenericDevice elevatedDevice)
        {
            // The elevated device is used only for this one statement and is never stored.
            IGenericDevice device = elevatedDevice ?? _device;
            device.GenericConnection.ExecuteNonQuery(sql);
        }

        private static IDataAccessResultState TryExecute(Action action)
        {
            try
            {
                action();
                // Reports 0 regardless of rows affected, because Execute discards the
                // ExecuteNonQuery result.
                return DataAccessResultState.Succeeded(0);
            }
            catch (Exception ex)
            {
                // Every exception type is caught, not just database errors.
                return DataAccessResultState.FailedOnException(ex);
            }
        }

        /// <summary>
        /// A bracketed identifier, with "]" doubled inside.
        /// </summary>
        protected static string Identifier(string name)
        {
            // "a]b" becomes "[a]]b]", and null becomes "[]".
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }

        #endregion
    }
}
