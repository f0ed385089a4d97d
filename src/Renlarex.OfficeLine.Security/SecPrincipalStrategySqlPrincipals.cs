/*
 * Builds the user list from database logins, server administrators and NT groups, and creates
 * database users and role memberships for them. LoadUsersAsync queries the server with the main
 * admin credential and merges in data from the users table. It then flags the entries whose
 * database user name matches an NT group. Users are keyed by login Name, which
 * UserNameForDatabaseAccess also passes on to database calls. Failures in user creation are
 * recorded in SecurityRoot.Errors.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;
using Renlarex.OfficeLine.Internal;

namespace Renlarex.OfficeLine.Security
{
    internal class SecPrincipalStrategySqlPrincipals : SecPrincipalStrategySql
    {
        /// <summary>
        /// The elevated device factory goes only to the user service, and database access for each
        /// user goes by its login Name.
        /// </summary>
        public SecPrincipalStrategySqlPrincipals(OLSecurity securityRoot, Func<IGenericDevice> getElevatedDevice)
            : base(securityRoot)
        {
            UserManager = DatabaseUserServiceFactory.CreateInstance(securityRoot.Device, getElevatedDevice);
            RoleManager = new DatabaseRoleServiceSql(securityRoot.Device, true);
            UserNameForDatabaseAccess = user => user.Name;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override async Task<bool> LoadUsersAsync(SecUserCollection users)
        {
            // Without an admin credential no server users or administrators are loaded, so only
            // users already in the collection get table data and NT group flags.
            var sysadminUserCredential = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(SecurityRoot.Device.GenericConnection);
            Task<IEnumerable<Tuple<string, string>>> sqlUsers = null;
            Task<IEnumerable<string>> sysAdminsList = null;
            // Both server queries start on background threads here, so they run while the NT group
            // list and the users table are read below on the current thread.
            if (sysadminUserCredential != null)
            {
                sqlUsers = Task.Run(() => SecurityRoot.Device.DataMethodsProvider.SqlGetUsers(sysadminUserCredential));
                sysAdminsList = Task.Run(() => SecurityRoot.Device.DataMethodsProvider.SqlGetSysAdminRoleMembers(sysadminUserCredential));
            }
            var sqlNtGroups = SecurityRoot.Device.DataMethodsProvider.SqlGetNtGroups();

            var additionalUserInfos = ReadFromUsersTable();

            if (sysadminUserCredential != null)
            {
                // The awaits sit inside the same null check as the task creation, so neither task
                // is awaited while still null.
                foreach (var u in await sqlUsers.ConfigureAwait(false))
                {
                    var userName = u.Item1;
                    var dbUserName = u.Item2;
                    // Empty login names and names already in the collection are skipped, so an
                    // entry loaded earlier keeps its values.
                    if (!string.IsNullOrEmpty(userName) && !users.Contains(userName))
                    {
                        var user = new SecUser();
                        user.Create(SecurityRoot);
                        user.Name = userName;
                        user.DatabaseUserName = dbUserName;
                        users.Add(user);
                    }
                }

                foreach (var m in await sysAdminsList.ConfigureAwait(false))
                {
                    if (!users.Contains(m))
                    {
                        var user = new SecUser();
                        user.Create(SecurityRoot);
                        // The name is trimmed of trailing blanks, while DatabaseUserName keeps the
                        // value as returned; the NT group match below compares against that
                        // untrimmed value.
                        user.Name = m.TrimEnd();
                        user.DatabaseUserName = m;
                        users.Add(user);
                    }
                }
            }

            // Table data is applied after both server lists are merged, so it reaches users added
            // from either list.
            FillFromUsersTable(additionalUserInfos, users);

            // Each NT group name is compared case-insensitively with every user's
            // DatabaseUserName, not its Name; this loop only sets IsNTGroup and never clears it.
            foreach (var m in sqlNtGroups)
            {
                foreach (var user in users)
                {
                    if (user.DatabaseUserName.EqualsIgnCase(m))
                    {
                        user.IsNTGroup = true;
                    }
                }
            }

            return true;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public override IList<string> LoadNtGroupMembership(string userName)
        {
            var members = new List<string>();
            if (!userName.Contains("\\"))
            {
                return members;
            }

            var sysadminUserCredential = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(SecurityRoot.Device.GenericConnection);
            if (sysadminUserCredential != null)
            {
                members.AddRange(SecurityRoot.Device.DataMethodsProvider.SqlGetNtGroupMembership(sysadminUserCredential, userName));
            }

            return members;
        }

        public override SecUser AppendUser(SecUser user)
        {
            try
            {
                // The created user's UserName is stored as DatabaseUserName and persisted by
                // Update, while Name stays the login given; any failure is logged and reported as
                // null.
                var dbUser = UserManager.CreateDatabaseUser(user.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName);
                user.DatabaseUserName = dbUser.UserName;
                user.Update();
                return user;
            }
            catch (Exception e)
            {
                SecurityRoot.Errors.AppendException(e);
                return null;
            }
        }

        public override bool AppendUserToGroup(SecUser user, string parentGroupName)
        {
            // Names containing a backslash take the NT path: login grant, database user and read
            // access on USysSetup; the outcomes of these Try calls do not affect the result.
            if (user.Name.Contains("\\"))
            {
                SecurityRoot.Device.DataMethodsProvider.TrySqlGrantLogin(user.Name);
                SecurityRoot.Device.DataMethodsProvider.TrySqlCreateUser(user.Name);
                SecurityRoot.Device.DataMethodsProvider.SqlGrantSelect("USysSetup", user.Name);
            }
            else
            {
                try
                {
                    UserManager.CreateDatabaseUser(user.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName);
                }
                catch (Exception e)
                {
                    SecurityRoot.Errors.AppendException(e);
                    return false;
                }

                // After the database user is created, the user is added again to every role it
                // already belongs to, except public.
                foreach (var group in user.Groups)
                {
                    if (!group.Name.EqualsIgnCase("public"))
                    {
                        RoleManager.AddMemberToRole(user.Name, group.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName);
                    }
                }
            }

            // Both paths end here, and only this role assignment decides the return value.
            return RoleManager.AddMemberToRole(user.Name, parentGroupName, SecurityRoot.Device.SourceConfiguration.DatabaseName);
        }

        public override bool UserSetDatabaseRights(SecUser user, DatabaseRights databaseRights)
        {
            // None removes the user from db_datareader and Read adds it; any other value returns
            // false without touching the database, because the && stops before the call.
            if (databaseRights == DatabaseRights.None)
            {
                return SecurityRoot.Device.DataMethodsProvider.TrySqlDropMemberFromRole("db_datareader", user.Name).IsSucceeded;
            }

            return databaseRights == DatabaseRights.Read && SecurityRoot.Device.DataMethodsProvider.TrySqlAddMemberToRole("db_datareader", user.Name).IsSucceeded;
        }

        public override DatabaseRights UserGetDatabaseRights(SecUser user)
        {
            // Users who can administrate databases report Read without a role check.
            if (SecurityRoot.Device.DatabaseUserPossibilities.CanAdministrateDatabases(user.Name))
            {
                return DatabaseRights.Read;
            }

            return SecurityRoot.Device.DataMethodsProvider.SqlIsUserInRole("db_datareader", user.Name) ? DatabaseRights.Read : DatabaseRights.None;
        }

        public override IList<SecGroupMember> LoadGroupMembers()
        {
            // Members keep the names the server reports and are not mapped to application user
            // names.
            return SecurityRoot.Device.DataMethodsProvider.SqlGetRoleMember().Select(roleMemberItem => new SecGroupMember { GroupName = roleMemberItem.Item1, MemberName = roleMemberItem.Item2 }).ToList();
        }
    }
}
