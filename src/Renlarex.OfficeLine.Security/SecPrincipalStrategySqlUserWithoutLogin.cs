/*
 * Loads users from the server's database users and from the users table only, with no
 * administrator list, NT groups or NT group membership. Database calls use the login Name, and new
 * users get a database user through UserManager. Database rights are fixed: setting them always
 * reports success and reading them always reports None.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;
using Renlarex.OfficeLine.Internal;

namespace Renlarex.OfficeLine.Security
{
    internal class SecPrincipalStrategySqlUserWithoutLogin : SecPrincipalStrategySql
    {
        public SecPrincipalStrategySqlUserWithoutLogin(OLSecurity securityRoot, Func<IGenericDevice> getElevatedDevice)
            : base(securityRoot)
        {
            UserManager = DatabaseUserServiceFactory.CreateInstance(securityRoot.Device, getElevatedDevice);
            RoleManager = new DatabaseRoleServiceSql(securityRoot.Device, true);
            UserNameForDatabaseAccess = user => user.Name;
        }

        public override async Task<bool> LoadUsersAsync(SecUserCollection users)
        {
            var sysadminUserCredential = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(SecurityRoot.Device.GenericConnection);
            Task<IEnumerable<Tuple<string, string>>> sqlUsers = null;
            if (sysadminUserCredential != null)
            {
                // The user query runs in the background while the users table is read below.
                sqlUsers = Task.Run(() => SecurityRoot.Device.DataMethodsProvider.SqlGetUsers(sysadminUserCredential));
            }

            // ToList reads the table into a list before the await.
            var additionalUserInfos = ReadFromUsersTable().ToList();

            // Checking the task itself rather than the credential keeps the await off a null task.
            if (sqlUsers != null)
            {
                foreach (var u in await sqlUsers.ConfigureAwait(false))
                {
                    var userName = u.Item1;
                    var dbUserName = u.Item2;

                    // A database user without a login name is listed under its database name, e.g.
                    // ("", "clerk") gives Name "clerk" and DatabaseUserName "clerk"; rows that are
                    // empty in both fields are still skipped below.
                    if (string.IsNullOrEmpty(userName))
                    {
                        userName = dbUserName;
                    }

                    // Existing entries take precedence over server rows with the same name.
                    if (!string.IsNullOrEmpty(userName) && !users.Contains(userName))
                    {
                        var user = new SecUser();
                        user.Create(SecurityRoot);
                        user.Name = userName;
                        user.DatabaseUserName = dbUserName;
                        users.Add(user);
                    }
                }
            }

            // This runs even without an admin credential, so table data still reaches users
            // already in the collection.
            FillFromUsersTable(additionalUserInfos, users);

            return true;
        }

        public override IList<string> LoadNtGroupMembership(string userName)
        {
            return new List<string>();
        }

        public override SecUser AppendUser(SecUser user)
        {
            try
            {
                // Only DatabaseUserName is taken from the created user, and Name stays as given;
                // on failure the exception goes to SecurityRoot.Errors and null is returned.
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

        public override bool UserSetDatabaseRights(SecUser user, DatabaseRights databaseRights)
        {
            // users without login have no database rights
            return true;
        }

        public override DatabaseRights UserGetDatabaseRights(SecUser user)
        {
            // users without login have no database rights
            return DatabaseRights.None;
        }

        public override IList<SecGroupMember> LoadGroupMembers()
        {
            return SecurityRoot.Device.DataMethodsProvider.SqlGetRoleMember()
                .Select(roleMemberItem => new SecGroupMember { GroupName = roleMemberItem.Item1, MemberName = roleMemberItem.Item2 }).ToList();
        }
    }
}
