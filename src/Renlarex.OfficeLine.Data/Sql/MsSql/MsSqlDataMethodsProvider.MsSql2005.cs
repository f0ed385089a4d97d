/*
 * Builds T-SQL command text for SQL Server login, user, role and password administration, and
 * reads users, role members, sysadmins and Windows groups through system stored procedures. The
 * protected Get...Query overrides only format strings and execute nothing, while the Sql...
 * methods run queries either on the device's shared GenericConnection or on an additional
 * connection opened with the caller's credentials and disposed afterwards. Identifiers are
 * embedded as bracket-delimited names escaped by QuoteName, and string values go through
 * SqlStrings.ToSqlString. The user and sysadmin readers drop any login whose name starts with
 * "_OLSYS_".
 */
using Microsoft.Practices.TransientFaultHandling;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;

using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;


namespace Renlarex.OfficeLine.Data.Sql.MsSql
{

    /// <summary>
    /// Defines an implementation of <see cref="SqlDataMethodsProvider"/>
    /// for a Microsoft SQL Server 2005 database.
    /// </summary>
    public class MsSqlDataMethodsProviderMsSql2005
        : SqlDataMethodsProvider
    {

        /// <summary>
        /// The device is passed to the base class, whose Device property the query methods below
        /// use to reach the shared and additional connections.
        /// </summary>
        public MsSqlDataMethodsProviderMsSql2005(IGenericDevice device)
            : base (device)
        {
        }

        /// <summary>
        /// Escapes a name for use inside a bracket-delimited identifier.
        /// </summary>
        private static string QuoteName(string name)
        {
            // Doubling each closing bracket keeps a name like "a]b" inside one identifier as
            // [a]]b]. A null name stays null, which string.Format renders as nothing, producing
            // empty brackets.
            return null == name ? null : name.Replace("]", "]]");
        }

        #region Provider Members

        /// <summary>
        /// Tries to proof, if a <see cref="IGenericDevice"/> object is connected and can handle requests.
        /// </summary>
        /// <param name="connection">Instance of a <see cref="IGenericConnection"/> object.</param>
        /// <returns><b>true</b> if the connection is opened, otherwise <b>false</b>.</returns>
        public override Boolean ValidateConnection(IGenericConnection connection)
        {
            if (null == connection) {
                // A missing connection is a caller error and throws, unlike a closed connection,
                // which only reports false.
                throw DataExceptionManager.ArgumentNull("connection");
            }

            // Check, if the connection is opened
            if (!connection.IsConnected) {
                // A closed connection returns false without sending anything to the server.
                return false;
            }

            // Send a test query to check if the server is available and running
            using (GenericCommandReaderResult result = connection.TryExecuteReader("SELECT 1 AS TestForOpen")) {
                // The rows are never read; success of the round trip alone decides the result, and
                // the using block disposes the reader result on both outcomes.
                return result.State.IsSucceeded;
            }
        }

        #endregion

        #region SqlDataMethodsProvider Abstract overrides

        //*********************************
        //========= Logins/Users =========
        //*********************************

        protected override string GetCreateLoginQuery(NamePasswordCredential credentials)
        {
            // The login name is bracket-escaped while the password becomes a string literal;
            // password policy and expiration checks are switched off for the new login.
            return string.Format(CultureInfo.InvariantCulture,
                "CREATE LOGIN [{0}] WITH PASSWORD = {1}, CHECK_POLICY = OFF, CHECK_EXPIRATION = OFF;", 
                QuoteName(credentials.Name),
                SqlStrings.ToSqlString(credentials.Password, true));
        }

        protected override string GetCreateUserQuery(string userId)
        {
            return string.Format(CultureInfo.InvariantCulture, "CREATE USER [{0}]", QuoteName(userId));
        }

        protected override string GetCreateUserWithoutLoginQuery(string userId)
        {
            // WITHOUT LOGIN creates a database user that is not mapped to any server login.
            return string.Format(CultureInfo.InvariantCulture, "CREATE USER [{0}] WITHOUT LOGIN", QuoteName(userId));
        }

        protected override string GetDropLoginQuery(string loginId)
        {
            return string.Format(CultureInfo.InvariantCulture, "DROP LOGIN [{0}]", QuoteName(loginId));
        }

        protected override string GetDropUserQuery(string userId)
        {
            StringBuilder sql = new StringBuilder();
            // Two guarded drops are emitted in one batch: the schema of the same name goes first
            // because SQL Server refuses to drop a user that still owns a schema, and each IF
            // EXISTS skips its drop when the object is absent, so the batch runs even after a
            // partial cleanup.
            sql.AppendFormat("IF  EXISTS (SELECT * FROM sys.schemas WHERE name = N{0})", SqlStrings.ToSqlString(userId));
            sql.AppendLine();
            sql.AppendFormat("DROP SCHEMA [{0}];", QuoteName(userId));
            sql.AppendLine();
            sql.AppendFormat("IF EXISTS (SELECT * FROM sys.database_principals WHERE name = N{0})", SqlStrings.ToSqlString(userId));
            sql.AppendLine();
            sql.AppendFormat("DROP USER [{0}];", QuoteName(userId));
            return sql.ToString();
        }

        protected override string GetSetPasswordQuery(string loginId, string oldPassword, string newPassword)
        {
            // sp_password takes the old password, the new password and then the login, so the
            // argument order here differs from the method's parameter order. Like the other
            // procedure calls without EXEC, this text is only valid as the first statement of its
            // batch.
            return string.Format(CultureInfo.InvariantCulture, "sp_password {0}, {1}, {2}",
                SqlStrings.ToSqlString(oldPassword),
                SqlStrings.ToSqlString(newPassword),
                SqlStrings.ToSqlString(loginId));
        }

        /// <summary>
        /// Returns an executable query that grants a Windows login access to the server.
        /// </summary>
        protected override string GetGrantLoginQuery(string userId)
        { 
            // The user id is passed as a string literal, so a Windows account in DOMAIN\name form
            // keeps its backslash intact.
            return string.Format(CultureInfo.InvariantCulture, "sp_grantlogin @loginame = {0}", SqlStrings.ToSqlString(userId));
        }

        //*********************************
        //========= Users/Roles ==========
        //*********************************

        protected override string GetAddMemberToRoleQuery(string roleName, string memberName)
        {
            // Role and member are passed as bracket-delimited tokens rather than string literals,
            // so QuoteName escaping applies to them.
            return string.Format(CultureInfo.InvariantCulture, "sp_addrolemember [{0}], [{1}]", QuoteName(roleName), QuoteName(memberName));
        }

        protected override string GetDropMemberFromRoleQuery(string roleName, string memberName)
        {
            return string.Format(CultureInfo.InvariantCulture, "sp_droprolemember [{0}], [{1}]", QuoteName(roleName), QuoteName(memberName));
        }

        protected override string GetAddRoleQuery(string roleName)
        {
            return string.Format(CultureInfo.InvariantCulture, "sp_addrole [{0}]", QuoteName(roleName));
        }

        protected override string GetDropRoleQuery(string roleName)
        {
            return string.Format(CultureInfo.InvariantCulture, "sp_droprole [{0}]", QuoteName(roleName));
        }

        protected override string GetRestoreUserLoginQuery(string userId)
        {
            // With 'update_one' the database user is relinked to the server login of the same
            // name, which is why userId fills both arguments.
            return string.Format(CultureInfo.InvariantCulture, "sp_change_users_login 'update_one', [{0}], [{0}]", QuoteName(userId));
        }

        #endregion

        #region IUserOperations Members

        // Obtains new databaseuser list
        public override IEnumerable<Tuple<string, string>> SqlGetUsers(NamePasswordCredential credentials)
        {
            List<Tuple<string, string>> users = new List<Tuple<string, string>>();

            // A null credential yields an empty list rather than an exception, and so does a
            // failed connection attempt below.
            if (null == credentials) {
                return users;
            }

            // Open a deviceconnection with the given credentials
            IGenericConnection cnn;
            if (!Device.TryOpenAdditionalConnection(false, credentials, out cnn)) {
                return users;
            }

            // Only this additional connection is disposed; the device's shared connection is not
            // touched.
            using (cnn) {
                using (IGenericReader reader = cnn.ExecuteReader("sp_helpuser")) {
                    while (reader.Read()) {
                        // Trailing blanks are removed from the login name before filtering and
                        // storing; the user name is stored as read.
                        String loginName = reader.GetString("LoginName").TrimEnd();
                        if (!loginName.StartsWith("_OLSYS_", System.StringComparison.OrdinalIgnoreCase)) {
                            users.Add(new Tuple<string, string>(loginName, reader.GetString("UserName")));
                        }
                    }
                }
            }

            return users;
        }

        #endregion

        #region IRoleOperations Members

        public override IEnumerable<Tuple<string, string>> SqlGetRoleMember()
        {
            // Obtain a List with database roles and members
            List<Tuple<string, string>> sqlResult = new List<Tuple<string, string>>();

            // Runs on the device's shared connection, which is not disposed here, and needs no
            // credentials.
            using (IGenericReader reader = this.Device.GenericConnection.ExecuteReader("sp_helprolemember")) {
                while (reader.Read()) {
                    sqlResult.Add(new Tuple<string, string>(reader.GetString("DBRole"), reader.GetString("MemberName")));
                }
            }

            return sqlResult;
        }

        public override bool SqlIsUserInRole(string roleName, string userName)
        {
            // Restricting sp_helprolemember to one role means only that role's members are
            // scanned; the first matching member returns true, and the using block still disposes
            // the reader on that early return.
            string sql = string.Format(CultureInfo.InvariantCulture, "sp_helprolemember {0}", SqlStrings.ToSqlString(roleName));
            using (IGenericReader reader = this.Device.GenericConnection.ExecuteReader(sql)) {
                while (reader.Read()) {
                    if (StringHelper.EqualsIgnCase(userName, reader.GetString("MemberName"))) {
                        return true;
                    }
                }
            }
            return false;
        }

        public override bool SqlIsSystemRole(string roleName)
        {
            // Any role name beginning with "DB_" in any case counts as a system role: "db_owner"
            // gives true, while "public" and "DB" give false.
            if (2 < roleName.Length && roleName.StartsWith("DB_", System.StringComparison.OrdinalIgnoreCase)) {
                return true;
            }
            return false;
        }

        #endregion

        #region ILoginOperations Members

        // Obtain a List with Logins sysadmin
        public override IEnumerable<string> SqlGetSysAdminRoleMembers(NamePasswordCredential credentials)
        {
            List<String> admins = new List<string>();

            if (null == credentials) {
                return admins;
            }

            // Open a deviceconnection with the given credentials
            IGenericConnection cnn;
            if (!Device.TryOpenAdditionalConnection(false, credentials, out cnn)) {
                return admins;
            }

            using (cnn) {
                using (IGenericReader reader = cnn.ExecuteReader("sp_helpsrvrolemember sysadmin")) {
                    while (reader.Read()) {
                        String loginName = reader.GetString("MemberName");
                        // Blank member names are skipped along with the "_OLSYS_" logins; the name
                        // is added untrimmed.
                        if (!String.IsNullOrEmpty(loginName.TrimEnd()) && !loginName.StartsWith("_OLSYS_", System.StringComparison.OrdinalIgnoreCase)) {
                            admins.Add(loginName);
                        }
                    }
                }
            }

            return admins;
        }

        #endregion

        #region INTGroupOperations Members

        public override IEnumerable<string> SqlGetNtGroups()
        {
            List<String> ntgroups = new List<string>();
            // Each row of sp_helpntgroup contributes its Windows group name, in the order the
            // procedure returns them.
            using (IGenericReader reader = Device.GenericConnection.ExecuteReader("sp_helpntgroup")) {
                while (reader.Read()) {
                    ntgroups.Add(reader.GetString("NTGroupName"));
                }
            }
            return ntgroups;
        }

        public override IEnumerable<string> SqlGetNtGroupMembership(NamePasswordCredential credentials, string userName)
        {
            List<string> result = new List<string>();

            // The temporary table mirrors the result columns of xp_logininfo so that INSERT ...
            // EXEC can capture that procedure's output.
            string sql = "CREATE TABLE #olNTUsers \r\n" +
                                    "                                    (accountname     varchar(255) not null,\r\n" +
                                     "                                     grouptype       varchar(20)  null,\r\n" +
                                     "                                     privilege       varchar(5)   not null,\r\n" +
                                     "                                     mappedloginname varchar(255) null,\r\n" +
                                     "                                     permissionpath  varchar(255) null)";

            if (null == credentials) {
                return result;
            }

            // Open a deviceconnection with the given credentials
            IGenericConnection cnn;
            if (!Device.TryOpenAdditionalConnection(false, credentials, out cnn)) {
                return result;
            }

            using (cnn) {
                // A # table lives only in its session, so creating, filling and reading it must
                // all happen on this one connection; closing the session removes the table.
                cnn.ExecuteNonQuery(sql);
                sql = "INSERT #olNTUsers Exec Master..xp_logininfo " + SqlStrings.ToSqlString(userName) + ",'all'";
                // If this insert does not succeed, the table stays empty and the select below
                // yields no rows, giving an empty list.
                cnn.TryExecuteNonQuery(sql);
                using (IGenericReader reader = cnn.ExecuteReader("SELECT * FROM #olNTUsers")) {
                    while (reader.Read()) {
                        // Only the permission path column is kept, which names the group through
                        // which the account gains access.
                        result.Add(reader.GetString("permissionpath"));
                    }
                }
            }

            return result;
        }

        #endregion

        #region IProviderElevation

        #region IProviderElevation Members

        public override bool IsElevatedDeviceRequired()
        {
            // This provider never asks for an elevated device.
            return false;
        }

        #endregion

        #endregion
    }
}
