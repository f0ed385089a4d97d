/*
 * Opens a MainDevice's database connections in stages. It signs in with the caller's credential to
 * learn the server's login name, then checks an admin credential from the secure user manager. It
 * then connects as an internal user, creating that login and user over the admin connection if the
 * first attempt fails. Once that connection is up, it appends the running version to an encrypted
 * version history in USysSetup and requires a USysSecurityUser description for names without a
 * backslash. Finally it either takes over the client callback's COM connection or opens one
 * itself, and each check that fails after the first open closes the device before throwing.
 */
using System.Globalization;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Internal;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Data.Devices
{
    /// <summary>
    /// Connect overwrites the Name of the credential given to the constructor with the
    /// server-reported login, so that credential object carries state after use.
    /// </summary>
    internal class MainDeviceConnector : IGenericDeviceConnector
    {
        private readonly IClientCallback _clientCallback;
        /// <summary>
        /// Consulted only when the client callback supplies no connection, or when KHKAppReInit is
        /// 1; it then decides whether a COM connection is opened with the internal credential.
        /// </summary>
        private readonly bool _isComConnectionRequired;
        private readonly NamePasswordCredential _credential;

        public MainDeviceConnector(NamePasswordCredential credential, IClientCallback clientCallback, bool isComConnectionRequired)
        {
            _clientCallback = clientCallback;
            _isComConnectionRequired = isComConnectionRequired;
            _credential = credential;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public void Connect(IGenericDevice device)
        {
            if (device == null)
            {
                throw MainDeviceExceptionManager.ArgumentNull("device");
            }
            MainDevice mainDevice = device as MainDevice;
            if (mainDevice == null)
            {
                throw MainDeviceExceptionManager.ArgumentOutOfRange("device");
            }

            // The caller's credential only verifies the login and resolves its name; this failure
            // throws without closing the device.
            if (!device.ConnectionAdoNet.TryOpen(_credential))
            {
                throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
            }

            // suser_sname() returns the login as the server knows it, and that replaces the
            // supplied name so later lookups and the internal credential use the server's
            // spelling.
            using (IGenericReader reader = device.ConnectionAdoNet.ExecuteReader("SELECT suser_sname() AS UName"))
            {
                if (reader.Read())
                {
                    _credential.Name = reader.GetString(0);
                }
            }

            if (_credential.NameIsEmpty)
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenInvalidUser();
            }

            mainDevice.SetUserNameInternal(_credential.GetUserName());

            // The admin credential is read over the user connection, which is then closed so the
            // same connection object can be reopened under other credentials.
            NamePasswordCredential systemUserCredential = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(device.ConnectionAdoNet);
            device.ConnectionAdoNet.Close();

            if (systemUserCredential == null)
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenMissingSystemUser();
            }

            // TryOpen's return value is ignored here; IsConnected decides, and the connection is
            // closed again since it only proves the admin login works.
            device.ConnectionAdoNet.TryOpen(systemUserCredential);
            if (!device.ConnectionAdoNet.IsConnected)
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenInvalidSystemUser();
            }

            device.ConnectionAdoNet.Close();

            // Derived from the device and the resolved user credential; all later connections in
            // Connect use it.
            NamePasswordCredential internalUserCredential = Protection.GetSecureDatabaseUserManager().GetInternalUserCredential(device, _credential);

            device.ConnectionAdoNet.TryOpen(internalUserCredential);
            // If the internal login fails, the admin connection is opened so the login can be
            // recreated.
            if (!device.ConnectionAdoNet.IsConnected)
            {
                device.ConnectionAdoNet.TryOpen(systemUserCredential);
                if (!device.ConnectionAdoNet.IsConnected)
                {
                    device.Close();
                    throw MainDeviceExceptionManager.DatabaseOpenSystemUserFailed();
                }

                CreateInternalUser(device, internalUserCredential);

                // Up to 49 attempts with a 200 ms pause after each failure, at most 49 × 200 =
                // 9800 ms of waiting, giving a freshly created login time to accept sign-ins.
                for (int i = 1; i < 50; i++)
                {
                    device.ConnectionAdoNet.TryOpen(internalUserCredential);
                    if (device.ConnectionAdoNet.IsConnected)
                    {
                        break;
                    }

                    System.Threading.Thread.Sleep(200);
                }

                if (!device.ConnectionAdoNet.IsConnected)
                {
                    device.Close();
                    throw MainDeviceExceptionManager.DatabaseOpenInternalUserCreationFailed();
                }
            }

            string ver = CommonSettings.Version;
            USysSetupItem item = mainDevice.Entities.USysSetup.GetItem("Application", "*", "Encrypt") ?? mainDevice.Entities.USysSetup.Create("Application", "*", "Encrypt");
            // An empty value starts the list with the current version, so it is not added twice.
            // Otherwise the current version is appended unless the list already ends with it:
            // "a;b" with current "c" becomes "a;b;c", while "a;c" stays.
            string oldVer = string.IsNullOrEmpty(item.Value) ? ver : Protection.DecryptVersion(item.Value);
            if (!oldVer.EndsWith(ver, System.StringComparison.Ordinal))
            {
                oldVer += ";" + ver;
            }

            item.Value = Protection.EncryptVersion(oldVer);
            // The row is re-encrypted and saved on every connect, even when the list is unchanged.
            item.Save(EntitySaveOptions.All);

            // For names without a backslash, the USysSecurityUser row for that user must have a
            // non-empty Description; the name is quoted with SqlStrings.ToSqlString before it goes
            // into the filter.
            if (!_credential.GetUserName().Contains("\\") && (string.IsNullOrEmpty(device.Lookup.GetString("Description", "USysSecurityUser",
                    string.Format(CultureInfo.InvariantCulture, "UserName={0}", SqlStrings.ToSqlString(_credential.GetUserName()))))))
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenInvalidUserDescription();
            }

            // KHKAppReInit 0 makes the client open its connection before it is taken over; 1 skips
            // the client branch entirely; any other value takes over the client's existing
            // connection without opening it.
            short khkAppReInit;
            if (_clientCallback != null && _clientCallback.SupportsClientConnection)
            {
                khkAppReInit = _clientCallback.GetProperty("KHKAppReInit").ToInt16();
            }
            else
            {
                khkAppReInit = 0;
            }

            if (_clientCallback != null && _clientCallback.SupportsClientConnection && khkAppReInit != 1)
            {
                if (khkAppReInit == 0)
                {
                    //'Open the same connection that the client is using
                    _clientCallback.OpenConnection(device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.NoDatabaseOly, null), internalUserCredential.Name, internalUserCredential.Password, mainDevice.LinkedTablesList);
                }

                // In debug mode, transactions are switched off and a separate COM connection is
                // opened with the internal credential instead of sharing the client's. A message
                // built from the debug DLL setting is shown.
                if (ConfigurationService.CommonSettings.IsDebugDll)
                {
                    device.SwitchTransactionsOff();
                    device.ConnectionAdoCom.TryOpen(internalUserCredential);
                    _clientCallback.ShowMessage(string.Format(
                        CultureInfo.InvariantCulture,
                        Renlarex.OfficeLine.Data.Devices.Main.Properties.Resources.DebugModeMessage,
                        ConfigurationService.CommonSettings.DebugDll), 0, 16, 0);
                }
                else
                {
                    // Otherwise the client's ADODB connection object is attached to this device
                    // together with the internal credential.
                    device.ConnectionAdoCom.SetConnection((ADODB.Connection)_clientCallback.GetConnection(), true, internalUserCredential);
                }

                // Covers both paths above: whichever COM connection was set up must report
                // connected.
                if (!device.ConnectionAdoCom.IsConnected)
                {
                    device.Close();
                    throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
                }
            }
            else if (_isComConnectionRequired)
            {
                device.ConnectionAdoCom.TryOpen(internalUserCredential);
                if (!device.ConnectionAdoCom.IsConnected)
                {
                    device.Close();
                    throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
                }
            }
        }

        /// <summary>
        /// Drops any existing database user of that name, then sets the login's password or creates
        /// the login, and finally creates the database user and adds it to db_owner. Only the
        /// password step's result steers the flow; whether the rest worked shows up in the
        /// reconnect loop in Connect.
        /// </summary>
        private static void CreateInternalUser(IGenericDevice device, NamePasswordCredential internalUserCredential)
        {
            IGenericDevice elevatedDevice = null;
            try
            {
                device.DataMethodsProvider.TrySqlDropUser(internalUserCredential.Name);
                // When the provider reports that one is needed, an elevated device is created from
                // this one. It is passed only to the password and login calls, and finally
                // disposes it even if a call throws.
                if (device.DataMethodsProvider.IsElevatedDeviceRequired())
                {
                    elevatedDevice = MainDevice.CreateElevatedDevice(device);
                }

                // A failed password change with an empty old password leads to creating the login
                // with the same credential.
                if (!device.DataMethodsProvider.TrySqlSetPassword(internalUserCredential.Name, "", internalUserCredential.Password, elevatedDevice).IsSucceeded)
                {
                    device.DataMethodsProvider.TrySqlCreateLogin(internalUserCredential, elevatedDevice);
                }

                device.DataMethodsProvider.TrySqlCreateUser(internalUserCredential.Name);
                device.DataMethodsProvider.TrySqlAddMemberToRole("db_owner", internalUserCredential.Name);
            }
            finally
            {
                if (elevatedDevice != null)
                {
                    elevatedDevice.Dispose();
                }
            }
        }
    }
}
