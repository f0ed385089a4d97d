using System;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    /// <summary>
    /// Functionality to create or drop users and roles within a MS SQL Server
    /// </summary>
    internal class DatabaseUserServiceWindowsOrSqlUser : DatabaseUserServiceSql
    {
        private readonly IGenericDevice _device;
        private readonly Func<IGenericDevice> _getAdminDevice;

        public DatabaseUserServiceWindowsOrSqlUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
            : base(device, getElevatedDevice)
        {
            _device = device;
        }

        public override DatabaseUser CreateDatabaseUser(string userName, string databaseName)
        {
            // Only the backslash decides the kind of login; the name is not checked in any other
            // way.
            if (userName.Contains("\\"))
            {
                CreateWindowsUser(userName);
            }
            else
            {
                CreateSqlUser(userName);
            }

            // Uses the non-Try grant. The returned DatabaseUser always uses userName for both the
            // login and the user name.
            _device.DataMethodsProvider.SqlGrantSelect("USysSetup", userName);
            return new DatabaseUser { LoginName = userName, UserName = userName };
        }

        public override bool RemoveDatabaseUser(string userName, string databaseName)
        {
            IGenericDevice elevatedDevice = GetElevatedDevice();
            _device.DataMethodsProvider.SqlDropUser(userName);

            _device.DataMethodsProvider.TrySqlDropLogin(userName, elevatedDevice);
            _device.DataMethodsProvider.TrySqlDropUser(InternalUserPrefix + userName); // Cleanup: no longer in use
            _device.DataMethodsProvider.TrySqlDropLogin(InternalUserPrefix + userName, elevatedDevice); // Cleanup: no longer in use

            return true;
        }

        private void CreateWindowsUser(string userName)
        {
            _device.DataMethodsProvider.TrySqlGrantLogin(userName);

            // Der Windows Anmeldename und der SQL Benutzer können zwar identisch sein, sind aber physikalisch aber zwei verschiedene Datensätze. 
            if (_device.DataMethodsProvider.DBUserExists(userName))
            {
                _device.DataMethodsProvider.RestoreUserLogin(userName);
            }
            else
            {
                _device.DataMethodsProvider.SqlCreateUser(userName);
            }
        }

        private void CreateSqlUser(string userName)
        {
            _device.DataMethodsProvider.TrySqlCreateLogin(new NamePasswordCredential(userName, ""));

            // Der Windows Anmeldename und der SQL Benutzer können zwar identisch sein, sind aber physikalisch aber zwei verschiedene Datensätze. 
            var rights = GetDatabaseRights(userName);
            if (_device.DataMethodsProvider.DBUserExists(userName))
            {
                _device.DataMethodsProvider.RestoreUserLogin(userName);
            }
            else
            {
                _device.DataMethodsProvider.SqlCreateUser(userName);
            }
            SetDatabaseRights(userName, rights);
        }

        private bool SetDatabaseRights(string userName, DatabaseRights databaseRights)
        {
            if (databaseRights == DatabaseRights.Default)
            {
                // Default removes the user from db_datareader and Read adds it; any other value
                // changes nothing and yields false. CreateSqlUser does not use the result.
                return _device.DataMethodsProvider.TrySqlDropMemberFromRole("db_datareader", userName).IsSucceeded;
            }

            return databaseRights == DatabaseRights.Read
                ? _device.DataMethodsProvider.TrySqlAddMemberToRole("db_datareader", userName).IsSucceeded
                : false;
        }

        private DatabaseRights GetDatabaseRights(string userName)
        {
            // Users who can administrate databases get Read regardless of their current role
            // membership; others get Read only if they are already in db_datareader.
            if (_device.DatabaseUserPossibilities.CanAdministrateDatabases(userName))
            {
                return DatabaseRights.Read;
            }

            if (_device.DataMethodsProvider.SqlIsUserInRole("db_datareader", userName))
            {
                return DatabaseRights.Read;
            }

            return DatabaseRights.Default;
        }
    }
}
