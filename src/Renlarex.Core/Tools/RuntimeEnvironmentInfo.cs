using System;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using Microsoft.Win32;
using Renlarex.Core.Settings;

namespace Renlarex.Core.Tools
{
	public class RuntimeEnvironmentInfo
	{
		private Lazy<bool> _isHosted;

		private RuntimeEnvironmentInfo()
		{
			Initialize();
		}

		public static RuntimeEnvironmentInfo Current = new RuntimeEnvironmentInfo();

		public bool IsHosted
		{
			get { return _isHosted.Value; }
		}

		public void Initialize()
		{
			_isHosted = new Lazy<bool>(CheckForHostedEnvironment);
		}

		private static bool CheckForHostedEnvironment()
		{
			var store = new X509Store(StoreName.My, StoreLocation.LocalMachine);
			store.Open(OpenFlags.ReadOnly);

			//Check for hosting (certificate) or debugging.
			bool foundHost = store.Certificates.Cast<X509Certificate2>()
				.Any(CheckHostingCertificate);

			store.Close();

			//if we found the hosting certificate, we return now:
			if (foundHost) return true;

			//At this point, we search for the DebugHost registry value and the debug certificate:
			using (LocalRegistryAccess basicMachineKey = new LocalRegistryAccess(Registry.LocalMachine, "Software"))
			{
				int debugMode = basicMachineKey.QueryValueInt32("Sage", "DebugHost", 0);
				if (debugMode != 1) return false;
			}

			//Finally, we search for the debug certificate:
			store = new X509Store(StoreName.My, StoreLocation.LocalMachine);
			store.Open(OpenFlags.ReadOnly);

			//Check for hosting (certificate) or debugging.
			var foundDebugCert = store.Certificates.Cast<X509Certificate2>().Any(CheckDebugCertificate);

			store.Close();

			//Now, we return true if we simply find any debug certificate. 
			return foundDebugCert;
		}

		private static bool CheckDebugCertificate(X509Certificate2 certificate)
		{
			return String.Compare(certificate.Thumbprint, "3735a07e365be153383ca5ff88f7d1a10acbf943",
				StringComparison.InvariantCultureIgnoreCase) == 0;
		}

		private static bool CheckHostingCertificate(X509Certificate2 certificate)
		{
			if (String.Compare(certificate.Thumbprint, "89055b7eb1dbde26c618acdf841c8581d5261dd2",
				StringComparison.InvariantCultureIgnoreCase) != 0)
				return false;

			if (certificate.Subject != "CN=*.hosting.example")
				return false;

			if (String.Compare(certificate.SerialNumber, "8950747aa1ed48ab4d0332f376d5d258",
				StringComparison.InvariantCultureIgnoreCase) != 0)
				return false;

			return true;
		}
	}
}
