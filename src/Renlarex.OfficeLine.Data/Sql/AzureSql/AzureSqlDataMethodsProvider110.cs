/*
 * Adapts the SQL Server 2005 data methods to Azure SQL Database by replacing the user, login and
 * password statements and the Windows group lookups, and inherits everything else from the base
 * provider.
 */
namespace Renlarex.OfficeLine.Data.Sql.AzureSql
{
    using System.Collections.Generic;
    using System.Globalization;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Data.Sql.MsSql;

    /// <summary>
    /// Data methods provider for Azure SQL Database. Logins live in the master database, so login
    /// and password statements need an elevated device; Windows logins and groups do not exist
    /// there.
    /// </summary>
    public class AzureSqlDataMethodsProvider110
        : MsSqlDataMethodsProviderMsSql2005
    {
        public AzureSqlDataMethodsProvider110(IGenericDevice device)
            : base(device)
        {
        }

        protected override string GetCreateUserQuery(string userId)
        {
            // The one quoted identifier serves as both the new user name and the login it maps to,
            // so the login must already exist under that same name.
            return string.Format(CultureInfo.InvariantCulture, "CREATE USER {0} FROM LOGIN {0}", Identifier(userId));
        }

        protected override string GetSetPasswordQuery(string loginId, string oldPassword, string newPassword)
        {
            // Both passwords pass through SqlStrings.ToSqlString before insertion, and
            // OLD_PASSWORD requires the caller to supply the login's current password.
            return string.Format(CultureInfo.InvariantCulture, "ALTER LOGIN {0} WITH PASSWORD = {1} OLD_PASSWORD = {2}",
                Identifier(loginId),
                SqlStrings.ToSqlString(newPassword, true),
                SqlStrings.ToSqlString(oldPassword, true));
        }

        protected override string GetGrantLoginQuery(string userId)
        {
            // Callers asking for a login grant get the not-supported exception instead of a
            // statement.
            throw DataExceptionManager.NotSupported();
        }

        public override IEnumerable<string> SqlGetNtGroups()
        {
            // An empty list rather than null lets callers enumerate the result without a null
            // check.
            return new List<string>();
        }

        public override IEnumerable<string> SqlGetNtGroupMembership(NamePasswordCredential credentials, string userName)
        {
            return new List<string>();
        }

        public override bool IsElevatedDeviceRequired()
        {
            // Unconditional, so every device using this provider is treated as needing elevation.
            return true;
        }
    }
}
