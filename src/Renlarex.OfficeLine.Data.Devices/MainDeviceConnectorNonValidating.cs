/*
 * Opens a MainDevice in a shorter sequence than MainDeviceConnector. It signs in with the caller's
 * credential to learn the server login name, then connects as the internal user derived from it,
 * failing if that login does not work. It checks no admin credential, creates no users and records
 * no versions. It then requires a USysSecurityUser description for names without a backslash and,
 * if asked, opens a COM connection with the internal credential.
 */
using System;
using System.Globalization;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Internal;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data.Devices
{
    /// <summary>
    /// Like MainDeviceConnector, it overwrites the Name of the credential passed to its constructor
    /// with the server-reported login.
    /// </summary>
    internal class MainDeviceConnectorNonValidating : IGenericDeviceConnector
    {
        private readonly bool _isComConnectionRequired;
        private readonly NamePasswordCredential _credential;

        public MainDeviceConnectorNonValidating(NamePasswordCredential credential, bool isComConnectionRequired)
        {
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

            // This failure throws without closing the device; each later failure closes it first.
            if (!device.ConnectionAdoNet.TryOpen(_credential))
            {
                throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
            }

            // The server's own login name replaces the supplied one before the internal credential
            // is derived from it.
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

            NamePasswordCredential internalUserCredential = Protection.GetSecureDatabaseUserManager().GetInternalUserCredential(device, _credential);

            // IsConnected, not TryOpen's return value, decides whether the internal login worked.
            device.ConnectionAdoNet.TryOpen(internalUserCredential);
            if (!device.ConnectionAdoNet.IsConnected)
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
            }

            // Uses Name where MainDeviceConnector uses GetUserName(). Names without a backslash
            // must have a non-empty Description in USysSecurityUser, with the name quoted through
            // SqlStrings.ToSqlString.
            if (!_credential.Name.Contains("\\") && (string.IsNullOrEmpty(device.Lookup.GetString("Description", "USysSecurityUser",
                    string.Format(CultureInfo.InvariantCulture, "UserName={0}", SqlStrings.ToSqlString(_credential.Name))))))
            {
                device.Close();
                throw MainDeviceExceptionManager.DatabaseOpenInvalidUserDescription();
            }
            // With no client callback here, a COM connection is opened only when requested at
            // construction.
            if (_isComConnectionRequired)
            {
                device.ConnectionAdoCom.TryOpen(internalUserCredential);
                if (!device.ConnectionAdoCom.IsConnected)
                {
                    device.Close();
                    throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
                }
            }
        }
    }
}
