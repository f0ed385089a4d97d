/*
 * Stores license text as a string value in the registry of a named server through
 * RemoteRegistryAccess. Each read or write splits the application root into a default-key name and
 * a subkey path, then appends the configured subkey. It then opens a fresh RemoteRegistryAccess
 * that is disposed after that single call.
 */
using System;
using Microsoft.Win32;
using Renlarex.Core.Settings;

namespace Renlarex.Core.Licensing
{
	public class LicenseDataStorageRemoteRegistry : LicenseDataStorage
	{
		private readonly string _serverName;
		private readonly string _applicationRoot;
		private readonly string _subKey;
		private readonly string _value;

		/// <summary>
		/// Defaults the subkey to "License" and the value name to "Key".
		/// </summary>
		public LicenseDataStorageRemoteRegistry(string serverName, string applicationRoot)
			: this(serverName, applicationRoot, "License", "Key")
		{
		}

		public LicenseDataStorageRemoteRegistry(string serverName, string applicationRoot, string subKey, string value)
		{
			// Empty strings are rejected just like null, each with ArgumentNullException.
			if(String.IsNullOrEmpty(serverName))
				throw new ArgumentNullException("serverName");

			if(String.IsNullOrEmpty(applicationRoot))
				throw new ArgumentNullException("applicationRoot");

			if(String.IsNullOrEmpty(subKey))
				throw new ArgumentNullException("subKey");

			if(String.IsNullOrEmpty(value))
				throw new ArgumentNullException("value");

			_serverName = serverName;
			_applicationRoot = applicationRoot;
			_subKey = subKey;
			_value = value;
		}

		public override string GetLicenseData()
		{
			string licenseData;

			string defaultKey, subKey;
			InitializeRegistryAccessParameter(out defaultKey, out subKey);

			using(var remoteRegistry = new RemoteRegistryAccess(defaultKey,_serverName))
			{
				licenseData = remoteRegistry.QueryValueString(subKey, _value, String.Empty);
			}
			return licenseData;
		}

		protected override void WriteLicenseData(string license)
		{
			string defaultKey, subKey;
			InitializeRegistryAccessParameter(out defaultKey, out subKey);

			using(var remoteRegistry = new RemoteRegistryAccess(defaultKey, _serverName))
			{
				remoteRegistry.SetValue(subKey, _value, license);
			}
		}

		private void InitializeRegistryAccessParameter(out string defaultKey, out string subKey)
		{
			// Example: application root "A\B\C" with subkey "License" gives default key "A" and
			// subkey "B\C\License". Join starts at index 1 and takes GetUpperBound(0) segments,
			// which is the array length minus one.
			var applicationRootParts = _applicationRoot.Split(new[]{@"\"}, StringSplitOptions.None);
			defaultKey = applicationRootParts[0];
			subKey = string.Join(@"\", applicationRootParts, 1, applicationRootParts.GetUpperBound(0));
			if(!String.IsNullOrEmpty(_subKey))
				subKey = subKey + @"\" + _subKey;
		}
	}
}
