/*
 * Creates database users that have no server login, so the returned DatabaseUser has a null
 * LoginName, and a failed creation returns null. Removal only drops the database user.
 */
using System;
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    /// <summary>
    /// Functionality to create or drop users and roles within a Azure SQL Server
    /// </summary>
    internal class DatabaseUserServiceSqlUserWithoutLogin : DatabaseUserServiceSql
    {
        private readonly IGenericDevice _device;
        private readonly Func<IGenericDevice> _getElevatedDevice;

        public DatabaseUserServiceSqlUserWithoutLogin(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
            : base(device, getElevatedDevice)
        {
            _device = device;
        }

        public override DatabaseUser CreateDatabaseUser(string userName, string databaseName)
        {           
            if (_device.DataMethodsProvider.TrySqlCreateUserWithoutLogin(userName).IsSucceeded)
            {
                return new DatabaseUser { LoginName = null, UserName = userName };
            }
            return null;
        }        

        public override bool RemoveDatabaseUser(string userName, string databaseName)
        {
            // Uses the non-Try SqlDropUser, and returns true whenever that call returns.
            _device.DataMethodsProvider.SqlDropUser(userName);
            return true;
        }
    }
}
