/*
 * Opens a main device's database connections with a fixed name/password credential and records the
 * running application version in the setup table. It then decides where the COM-style ADO
 * connection comes from. Connect first requires an ADO.NET connection. When a client callback
 * supports client connections, the COM connection comes from that client, or in debug-DLL mode is
 * opened directly. Otherwise it is opened only if the constructor flag demands it. A failed COM
 * open closes the device and throws a database-open exception built by MainDeviceExceptionManager.
 */
namespace Renlarex.OfficeLine.Data.Devices
{
	using System;
	using System.Globalization;
	using System.Runtime.CompilerServices;
	using ADODB;
	using Renlarex.Core.Tools;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;
	using Renlarex.OfficeLine.Data.Entities.Main;
	using Renlarex.OfficeLine.Internal;
	using Renlarex.OfficeLine.Shared;
	using Renlarex.Settings.OfficeLine;
	using Renlarex.OfficeLine.Data.Devices.Main.Properties;

	internal class MainDeviceConnectorWithoutInternalUser : IGenericDeviceConnector {
		private readonly IClientCallback _clientCallback;

		private readonly bool _isComConnectionRequired;

		private readonly NamePasswordCredential _credential;

		public MainDeviceConnectorWithoutInternalUser(NamePasswordCredential credential, IClientCallback clientCallback, bool isComConnectionRequired) {
			_clientCallback = clientCallback;
			_isComConnectionRequired = isComConnectionRequired;
			_credential = credential;
		}

		[MethodImpl(MethodImplOptions.NoInlining)]
		public void Connect(IGenericDevice device) {
			if (device == null) {
				throw MainDeviceExceptionManager.ArgumentNull("device");
			}
			var mainDevice = device as MainDevice;
			if (mainDevice == null) {
				throw MainDeviceExceptionManager.ArgumentOutOfRange("device");
			}
			if (!device.ConnectionAdoNet.TryOpen(_credential)) {
				throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
			}
			string version = CommonSettings.Version;
			USysSetupItem item = mainDevice.Entities.USysSetup.GetItem("Application", "*", "Encrypt") ?? mainDevice.Entities.USysSetup.Create("Application", "*", "Encrypt");
			// An empty stored value starts the list with just the current version; otherwise the
			// decrypted list is extended only when it does not already end with it. Example:
			// "5.0;6.0" with version "6.0" stays as is, while with "7.0" it becomes "5.0;6.0;7.0".
			string versions = (!string.IsNullOrEmpty(item.Value)) ? Protection.DecryptVersion(item.Value) : version;
			if (!versions.EndsWith(version, StringComparison.Ordinal)) {
				versions = versions + ";" + version;
			}
			item.Value = Protection.EncryptVersion(versions);
			item.Save(EntitySaveOptions.SkipStamp);
			short reInitMode;
			if (_clientCallback !=null && _clientCallback.SupportsClientConnection) {
				reInitMode = ConversionHelper.ToInt16(_clientCallback.GetProperty("ELBELORAppReInit"));
			} else {
				reInitMode = 0;
			}
			// ReInit mode 1 skips the client branch and falls through to the
			// _isComConnectionRequired check. Mode 0 also asks the client to open its own
			// connection first, while other values only reuse the client's connection.
			if (_clientCallback != null && _clientCallback.SupportsClientConnection && reInitMode != 1) {
				if (reInitMode == 0) {
					_clientCallback.OpenConnection(device.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.OfficeLineClient, null), _credential.Name, _credential.Password, mainDevice.LinkedTablesList);
				}
				if (ConfigurationService.CommonSettings.IsDebugDll) {
					device.SwitchTransactionsOff();
					device.ConnectionAdoCom.TryOpen(_credential);
					_clientCallback.ShowMessage(string.Format(CultureInfo.InvariantCulture, Resources.DebugModeMessage, ConfigurationService.CommonSettings.DebugDll), 0, 16, 0);
				} else {
					var connection = (Connection)_clientCallback.GetConnection();
					device.ConnectionAdoCom.SetConnection(connection, true, _credential);
				}
				// Checked for both the debug and the client-supplied path, since the results of
				// TryOpen and SetConnection are not inspected directly.
				if (!device.ConnectionAdoCom.IsConnected) {
					device.Close();
					throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
				}
				return;
			}
			if (_isComConnectionRequired) {
				device.ConnectionAdoCom.TryOpen(_credential);
				if (!device.ConnectionAdoCom.IsConnected) {
					device.Close();
					throw MainDeviceExceptionManager.DatabaseOpenFailed(device.SourceConfiguration.Description, _credential.Name);
				}
			}
		}
	}
}
