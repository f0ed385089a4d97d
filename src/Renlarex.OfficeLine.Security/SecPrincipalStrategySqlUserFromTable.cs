/*
 * Treats the USysSecurityUser table as the only source of users, with no NT groups and with fixed
 * database rights. Each row becomes a SecUser keyed by UserName, and database calls use
 * DatabaseUserName through UserNameForDatabaseAccess. LoadGroupMembers maps server role members
 * back to application names through SecurityRoot.Users, so its mapping covers only users already
 * loaded there.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;

namespace Renlarex.OfficeLine.Security
{
    internal class SecPrincipalStrategySqlUserFromTable : SecPrincipalStrategySql
    {
        public SecPrincipalStrategySqlUserFromTable(OLSecurity securityRoot)
            : base(securityRoot)
        {
            // No elevated device is supplied here, unlike the login-based strategies.
            UserManager = DatabaseUserServiceFactory.CreateInstance(securityRoot.Device, null);
            RoleManager = new DatabaseRoleServiceSql(securityRoot.Device, false);
            UserNameForDatabaseAccess = user => user.DatabaseUserName;
        }

        public override Task<bool> LoadUsersAsync(SecUserCollection users)
        {
            {
                // This runs synchronously and returns a completed task; the reader is disposed
                // when the loop ends or a read throws.
                using (var reader = SecurityRoot.Device.GenericConnection.ExecuteReader("SELECT * FROM USysSecurityUser"))
                {
                    while (reader.Read())
                    {
                        var userName = reader.GetString("UserName");
                        var dbName = reader.GetString("DBName");
                        // Rows with an empty UserName, or with a name already present, are
                        // skipped, so the first row for a name wins.
                        if (!string.IsNullOrEmpty(userName) && !users.Contains(userName))
                        {
                            var user = SecUser.Instance(SecurityRoot, userName);
                            user.DatabaseUserName = dbName;
                            users.Add(user);
                            // FillUser receives the reader while it is still positioned on this
                            // row.
                            FillUser(user, reader);
                        }
                    }
                }
            }

            return Task.FromResult(true);
        }

        public override IList<string> LoadNtGroupMembership(string userName)
        {
            return new List<string>();
        }

        public override SecUser AppendUser(SecUser user)
        {
            try
            {
                var dbUser = UserManager.CreateDatabaseUser(user.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName);
                user.DatabaseUserName = dbUser.UserName;
                // Unlike the other strategies, Name is replaced by the login name that creation
                // returns, so the caller's Name may change.
                user.Name = dbUser.LoginName;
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
            // table based users have no database rights
            return true;
        }

        public override DatabaseRights UserGetDatabaseRights(SecUser user)
        {
            // table based users have no database rights
            return DatabaseRights.None;
        }

        public override IList<SecGroupMember> LoadGroupMembers()
        {
            var roleList = new List<SecGroupMember>();
            var roleMembers = SecurityRoot.Device.DataMethodsProvider.SqlGetRoleMember().ToList();
            foreach (var r in roleMembers)
            {
                var groupMember = new SecGroupMember { GroupName = r.Item1, MemberName = r.Item2 };
                // Matching is case-insensitive on DatabaseUserName and takes the first hit; a
                // member with no matching user keeps its database name.
                var user = SecurityRoot.Users.FirstOrDefault(u => string.Equals(u.DatabaseUserName, groupMember.MemberName, StringComparison.OrdinalIgnoreCase));
                if (user != null)
                {
                    groupMember.MemberName = user.Name;
                }

                roleList.Add(groupMember);
            }

            return roleList;
        }
    }
}
