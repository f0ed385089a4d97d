/*
 * Shared base for SQL user services. Derived classes create and remove ordinary users, while this
 * class creates and drops the default user named from the source configuration. Server-level login
 * calls receive an elevated device only when the provider reports one is required and a factory
 * was supplied; otherwise they get null. The default user is recorded by a row in USysSecurityUser
 * whose UserName and Description both hold its name.
 */
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared.Settings;
using System;
using System.Security.Principal;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    /// <summary>
    /// Functionality to create or drop users and roles, that are all SQL based.
    /// Keep the common logic in this class, SQL independent statements like
    ///  CREATE USER, DROP USER, Restore Login in the derived classes.
    /// </summary>
    public abstract class DatabaseUserServiceSql : IDatabaseUserService
    {
        protected const string InternalUserPrefix = "_OLSys_";
        private readonly IGenericDevice _device;
        private readonly Func<IGenericDevice> _getElevatedDevice;

        protected DatabaseUserServiceSql(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
        {
            _device = device;
            _getElevatedDevice = getElevatedDevice;
        }

        public abstract DatabaseUser CreateDatabaseUser(string userName, string databaseName);

        public abstract bool RemoveDatabaseUser(string userName, string databaseName);

        public bool TryCreateDefaultUser(string databaseName, string password)
        {
            string defaultUserName = GetDefaultUserName();
            IGenericDevice elevatedDevice = GetElevatedDevice();

            NamePasswordCredential newCredential = new NamePasswordCredential(defaultUserName, password);
            // The results of creating the login and user are ignored, so an existing login or user
            // does not stop the run; the password step below decides.
            _device.DataMethodsProvider.TrySqlCreateLogin(newCredential, elevatedDevice);
            _device.DataMethodsProvider.TrySqlCreateUser(newCredential.Name);

            // Setting the password from an empty old one is the first checked step. On failure, no
            // USysSecurityUser row is written and no grant is made.
            if (!_device.DataMethodsProvider.TrySqlSetPassword(newCredential.Name, "", newCredential.Password, elevatedDevice).IsSucceeded)
            {
                return false;
            }

            IGenericCommand command =
                _device.GenericConnection.CreateSqlStringCommand(
                    "INSERT INTO USysSecurityUser ([UserName],[Description]) VALUES (@UserName,@Description)");
            command.AppendInParameter("UserName", typeof(string), newCredential.Name);
            command.AppendInParameter("Description", typeof(string), newCredential.Name);
            // The insert's outcome is not checked, so a row that already exists or fails to insert
            // does not change the result.
            command.TryExecuteNonQuery();

            // The caller receives the result of granting SELECT on USysSetup.
            return _device.DataMethodsProvider.TrySqlGrantSelect("USysSetup", newCredential.Name).IsSucceeded;
        }

        public bool TryDropDefaultUser(string databaseName)
        {
            var defaultUserName = GetDefaultUserName();
            IGenericDevice elevatedDevice = GetElevatedDevice();
            _device.DataMethodsProvider.TrySqlDropLogin(defaultUserName, elevatedDevice);
            // Only dropping the database user sets the result; the login drop, the row delete and
            // the cleanup calls do not affect it.
            var operationResult = _device.DataMethodsProvider.TrySqlDropUser(defaultUserName).IsSucceeded;

            IGenericCommand command =
                _device.GenericConnection.CreateSqlStringCommand(
                    "DELETE FROM USysSecurityUser WHERE [UserName]=@UserName AND [Description]=@Description");
            command.AppendInParameter("UserName", typeof(string), defaultUserName);
            command.AppendInParameter("Description", typeof(string), defaultUserName);
            command.TryExecuteNonQuery();

            // Example: for a default name X, this also removes a user and a login named _OLSys_X.
            _device.DataMethodsProvider.TrySqlDropUser(InternalUserPrefix + defaultUserName); // Cleanup: no longer in use
            _device.DataMethodsProvider.TrySqlDropLogin(InternalUserPrefix + defaultUserName, elevatedDevice); // Cleanup: no longer in use

            return operationResult;
        }

        /// <summary>
        /// Returns the Name of the Database User and the Database Login, that is always the same
        /// </summary>
        protected string GetDefaultUserName()
        {
            return DatabaseUserHelper.GetDefaultUserName(_device.SourceConfiguration.Name);
        }

        protected IGenericDevice GetElevatedDevice()
        {
            // && binds before ?:, so the factory is invoked, on every call, only when elevation is
            // required and a factory exists.
            return _device.DataMethodsProvider.IsElevatedDeviceRequired() && (_getElevatedDevice != null) ? _getElevatedDevice.Invoke() : null;
        }        
    }
}
