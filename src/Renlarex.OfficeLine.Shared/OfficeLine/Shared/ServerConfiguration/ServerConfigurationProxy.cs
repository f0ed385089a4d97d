/*
 * Reads and writes application-server settings in a remote registry under "Application
 * Server\<machine>", and picks an SData HTTPS endpoint for a client. Each instance is bound to one
 * machine name and edits that machine's state, capability flags and endpoint subkeys, while the
 * static members read every registered host through GetAllSDataEndpoints. Endpoint selection
 * filters hosts by capability and by a live TCP probe, then spreads users over the remaining
 * endpoints by a user-name hash. Successful probes are cached per host and port in a static
 * dictionary that is only touched while _lockEndpoints is held.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Sockets;
using System.Threading;
using System.Text.RegularExpressions;
using Renlarex.Core.Tools;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.ApplicationServer;
using System.Threading.Tasks;
using System.Diagnostics;
using Renlarex.OfficeLine.Shared.Properties;

namespace Renlarex.OfficeLine.Shared.ServerConfiguration
{
	/// <summary>
	/// Wraps the registry entries of a single application-server machine, given by Name.
	/// </summary>
	public class ServerConfigurationProxy
	{
        /// <summary>
        /// Capability flag that marks the metadata master; SetCapability and IsMetadataMaster test
        /// it through BitOperations.
        /// </summary>
        private const int _metadataCapability = 2;
        private const string _className = nameof(ServerConfigurationProxy);

		/// <summary>
		/// Registry layout: Application Server\&lt;machine&gt; holds State and Capability, and
		/// Application Server\&lt;machine&gt;\SData Endpoints\&lt;endpoint name&gt; holds Address
		/// and Authentication.
		/// </summary>
		private const string _applicationServerRootRegKey = @"Application Server\";
		private const string _sDataEndpointsRelativeRegKey = @"\SData Endpoints";

		private const string _applicationServerState = @"State";
		private const string _applicationServerCapability = @"Capability";
		private const string _sDataEndpointAddress = @"Address";
		private const string _sDataEndpointAuthentication = @"Authentication";

        private static readonly object _lockEndpoints = new object();
        /// <summary>
        /// Maps "host:port" to the time of the last successful TCP connect; an entry counts as
        /// fresh for 30 seconds in IsAvailable.
        /// </summary>
        private static readonly Dictionary<string, DateTime> _availableEndpoints = new Dictionary<string, DateTime>();

		private readonly string _applicationServerRegKey;
		private readonly string _sDataEndpointsRegKey;

		public ServerConfigurationProxy(string applicationServerMachineName)
		{
			this.Name = applicationServerMachineName;
			_applicationServerRegKey = _applicationServerRootRegKey + Name;
			_sDataEndpointsRegKey = _applicationServerRegKey + _sDataEndpointsRelativeRegKey;
		}

		public string Name { get; private set; }

		public HostConfiguration.State State
		{
			get
			{
				return GetState(Name);
			}
			set
			{
				// The "F" format writes the enum member name, which GetState parses back; an
				// unparseable value reads back as Unknown.
				ConfigurationAccess.RemoteRegistry.SetValue(_applicationServerRegKey, _applicationServerState, value.ToString(@"F"));
			}
		}

		public int Capability
		{
			get
			{
				return GetCapability(Name);
			}
			set
			{
				SetCapability(value);
			}
		}

		/// <summary>
		/// Replaces the machine's whole endpoint subtree; a null argument leaves the machine with
		/// no endpoints at all.
		/// </summary>
		public void SetSDataEndpoints(IEndpoints endpoints)
		{
			// Delete first to ensure no old entries exist
			ConfigurationAccess.RemoteRegistry.DeleteKey(_sDataEndpointsRegKey);

			if (endpoints == null)
				return;

			// Then set the current entries
            foreach (var item in endpoints)
			{
                var regKey = _sDataEndpointsRegKey + @"\" + item.Name;
				ConfigurationAccess.RemoteRegistry.SetValue(regKey, _sDataEndpointAddress, item.Address);
                ConfigurationAccess.RemoteRegistry.SetValue(regKey, _sDataEndpointAuthentication, item.Authentication);
			}
		}

		#region private

		private void SetCapability(int capability)
		{
			// -1 is what GetCapability returns when the value is missing or not numeric, so it is
			// replaced by the default 3.
			if (capability == -1)
				capability = 3;

			var metaDataCapability = true;
			// The metadata flag is set only when no other host already has it, so this code never
			// gives a second machine the flag; this machine's own entry is skipped.
			foreach (var item in GetAllSDataEndpoints())
			{
				if (!StringHelper.EqualsIgnCase(item.Host, this.Name) && BitOperations.IsTrue(item.Capability, _metadataCapability))
				{
					metaDataCapability = false;
					break;
				}
			}

            capability = BitOperations.SetBit(capability, _metadataCapability, metaDataCapability);

			ConfigurationAccess.RemoteRegistry.SetValue(_applicationServerRegKey, _applicationServerCapability, capability.ToString());
		}

        public enum SDataEndpointSecurityTypes
        {
            Windows,
            Basic,
            Token,
        }

        /// <summary>
        /// Windows users hash their own login name, so a user keeps landing on the same endpoint
        /// while the endpoint list stays the same.
        /// </summary>
        public static int GetSDataLoadBalancingHash(SecureCredential credential)
        {
            if (credential == null)
                throw new ArgumentNullException(nameof(credential));

            // Windows authentication: always access the same endpoint, because same user
            if (credential.UseIntegratedSecurity)
                return GetSDataLoadBalancingHash(Environment.UserName);

            // Basic or token authentication: the endpoint depends on the credential's user name
            return GetSDataLoadBalancingHash(credential.Name);
        }

        public static int GetSDataLoadBalancingHash(string userName)
        {
            return userName.GetHashCode();
        }

        public static IEndpoint GetSDataHttpsEndpoint(bool useIntegratedSecurity, int userNameHash, int capability)
        {
            return GetSDataHttpsEndpoint(useIntegratedSecurity ? 
                SDataEndpointSecurityTypes.Windows : SDataEndpointSecurityTypes.Basic, 
                userNameHash, capability);
        }

        /// <summary>
        /// Runs entirely under _lockEndpoints, so concurrent callers are served one at a time,
        /// including the probe timeouts and retry sleeps.
        /// </summary>
        public static IEndpoint GetSDataHttpsEndpoint(SDataEndpointSecurityTypes sDataEndpointSecurityType, int userNameHash, int capability)
        {
            lock (_lockEndpoints)
            {
                string endpointName;
                // Token requests also use "Basic" here; only the endpoint name differs, and the
                // port probe in IsAvailable looks up Basic addresses.
                var authentication = sDataEndpointSecurityType == SDataEndpointSecurityTypes.Windows ? "Windows" : "Basic";
                var protocol = GetProtocol();

                // With protocol "https" the names are "httpsWindows", "httpsBasic" or
                // "webhttpsToken".
                if (sDataEndpointSecurityType == SDataEndpointSecurityTypes.Token)
                    endpointName = "web" + protocol + "Token";
                else
                    endpointName = protocol + authentication;

                var hosts = GetAllSDataEndpoints();

                // No server running 
                if (!hosts.Any(item => item.HostState == HostConfiguration.State.Running))
                    throw new ServerConfigurationException(Properties.Resources.NoServerRunningExceptionMessage);

                var tryIndex = 0;

                var endpoints = new Endpoints();
                // At most two passes; an empty result after a pass sleeps 500 ms, including after
                // the second pass, before the exception below.
                while ((endpoints.Count == 0) && (tryIndex < 2))
                {
                    // A host qualifies when its capability has the requested flag and its port
                    // answers, and then only its endpoints whose name matches endpointName are
                    // taken.
                    foreach (var items in hosts.Where(host => BitOperations.IsTrue(host.Capability, capability) && IsAvailable(host, authentication, protocol)).
                        Select(host => host.SDataEndpointConfiguration.Where(item => StringHelper.EqualsIgnCase(item.Name, endpointName))))
                    {
                        endpoints.AddRange(items);
                    }

                    tryIndex++;

                    if (endpoints.Count == 0)
                    {
                        Logger.LogVerbose($"No endpoint found at retry {tryIndex}");
                        Thread.Sleep(500);
                    }
                }

                if (endpoints.Count == 0)
                    throw new ServerConfigurationException(Properties.Resources.EndpointNotAvailableErrorMessageFormat(authentication));

                // Example: a hash of -7 with three endpoints gives 7 % 3 = 1, the second endpoint
                // in host enumeration order.
                var index = Math.Abs(userNameHash) % endpoints.Count;

                var endpoint = endpoints.ElementAtOrDefault(index);
                if (endpoint == null)
                    throw new ServerConfigurationException(Properties.Resources.EndpointNotAvailableErrorMessageFormat(authentication));

                return endpoint;
            }
        }

        public static bool IsMetadataMaster()
        {
            return IsMetadataMaster(Environment.MachineName);
        }

		/// <summary>
		/// The machine name is compared without case to the registry key names; an unregistered
		/// machine is not master.
		/// </summary>
		private static bool IsMetadataMaster(string serverName)
		{
			if (String.IsNullOrEmpty(serverName))
			{
				throw new ArgumentNullException(nameof(serverName));
			}

			// Search Host
			var host = GetAllSDataEndpoints().FirstOrDefault(item => StringHelper.EqualsIgnCase(item.Host, serverName));
			if (host == null)
				return false;

			return BitOperations.IsTrue(host.Capability, _metadataCapability);
        }

		private static bool IsAvailable(HostConfiguration host, string authentication, string protocol)
		{
			// Log context string "ServerConfigurationProxy.IsAvailable".
			var ctx = string.Join(".", _className, nameof(IsAvailable));

			if (host == null)
			{
				Logger.LogVerboseWithContext(ctx, "Missing host.");
				return false;
			}

			if (host.HostState != HostConfiguration.State.Running)
			{
				Logger.LogVerboseWithContext(ctx, "Server {0} not startet.", host.Host);
				return false;
			}

			// A host with no endpoint for this authentication and scheme cannot serve the request,
			// so it counts as unavailable and the other hosts are still asked.
			int port;
			try
			{
				port = ExtractPort(host, authentication, protocol);
			}
			catch (InvalidOperationException)
			{
				return false;
			}
			var endpointKey = string.Join(":", host.Host, port);
			// A connect less than 30 seconds old is trusted without a new probe; an older entry is
			// dropped and the host is probed again.
			if (_availableEndpoints.ContainsKey(endpointKey))
			{
				if (DateTime.Now.Subtract(_availableEndpoints[endpointKey]).TotalSeconds < 30)
					return true;

				_availableEndpoints.Remove(endpointKey);
			}

			Socket conn = null;
			try
			{
                Logger.LogVerboseWithContext(ctx, "Check if server '{0}' is accepting tcp traffic at port {1}.", host.Host, port);
				conn = new Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp);
				bool result = false;
				// Connects over IPv4 and waits at most 2000 ms; a timeout leaves result false and
				// no cache entry is written.
				var asyncWaitHandle = conn.BeginConnect(host.Host, port, null, null);
				if (asyncWaitHandle.AsyncWaitHandle.WaitOne(2000, true))
				{
					conn.EndConnect(asyncWaitHandle);
					Logger.LogVerboseWithContext(ctx, "Server '{0}' is accepting tcp traffic at port {1}.", host.Host, port);
					_availableEndpoints.Add(endpointKey, DateTime.Now);
					result = true;
				}
				return result;
			}
			catch (ObjectDisposedException ex)
			{
				Logger.LogVerboseWithContext(ctx, "Tcp socket connection disposed at {0}:{1}: {2}", host.Host, port, ex);
				return true;
			}
			catch (InvalidOperationException ex)
			{
				Logger.LogVerboseWithContext(ctx, "Tcp socket connection listening at {0}:{1}: {2}", host.Host, port, ex);
				return true;
			}
			catch (Exception ex)
			{
				Logger.LogVerboseWithContext(ctx, "Tcp socket connection failed at {0}:{1}: {2}", host.Host, port, ex);
				return false;
			}
			finally
			{
				if (conn != null)
				{
					// Closing runs on a thread-pool task and the method waits only 150 ms for it,
					// so a slow disconnect goes on in the background after the result is returned.
					var disconnectTask = Task.Run(() =>
					{
						try
						{
							var sw = new Stopwatch();
							sw.Start();
							try
							{
								if (conn.Connected)
								{
									conn.Disconnect(false);
								}

								conn.Close();
							}
							finally
							{
								conn.Dispose();
							}
							sw.Stop();

							// Closes that took longer than 100 ms are logged as warnings, faster
							// ones as verbose.
							if (sw.Elapsed > TimeSpan.FromMilliseconds(100.0))
							{
								Logger.LogWarningWithContext(ctx, "Disconnect tcp socket connection to server '{0}' at port {1} finished after {2}.", host.Host, port, sw.Elapsed);
							}
							else
							{
								Logger.LogVerboseWithContext(ctx, "Disconnect tcp socket connection to server '{0}' at port {1} finished after {2}.", host.Host, port, sw.Elapsed);
							}
						}
						catch (Exception ex)
						{
							Logger.LogWarningWithContext(ctx, "Tcp socket connection release at {0}:{1}: {2}", host.Host, port, ex);
						}
					});

					var timeout = TimeSpan.FromMilliseconds(150.0);
					if (!disconnectTask.Wait(timeout))
					{
						Logger.LogWarningWithContext(ctx, "Disconnect tcp socket connection to server '{0}' at port {1} isn't finished after {2} millisecounds.", host.Host, port, timeout.Milliseconds);
					}
				}
			}
		}

		private static int ExtractPort(HostConfiguration host, string authentication, string protocol)
		{
			if (host == null)
			{
				throw new ArgumentNullException(nameof(host));
			}

			if (String.IsNullOrEmpty(authentication))
			{
				throw new ArgumentNullException(nameof(authentication));
			}

            if (String.IsNullOrEmpty(protocol))
            {
                throw new ArgumentNullException(nameof(protocol));
            }

			var regex = new Regex(@"^(?<protocol>\w+)://[^/]+?(?<port>:\d+)?/");
			// Only endpoints whose Authentication matches are tried, and the first with a matching
			// scheme decides the port.
			foreach (var item in host.SDataEndpointConfiguration.Where(p => StringHelper.EqualsIgnCase(p.Authentication, authentication)))
			{
				var match = regex.Match(item.Address);
				if (match.Success && StringHelper.EqualsIgnCase(match.Result(@"${protocol}"), protocol))
				{
                    // Without an explicit port the scheme's default port applies.
                    if (!int.TryParse(match.Result(@"${port}").Trim(':'), out int port))
                        port = StringHelper.EqualsIgnCase(protocol, Uri.UriSchemeHttps) ? 443 : 80;
					return port;
				}
			}
			// IsAvailable catches this and treats the host as unavailable.
			throw new InvalidOperationException($"Port is missing");
		}

        private static HostsConfiguration GetAllSDataEndpoints()
        {
            var result = new HostsConfiguration();
            foreach (var machineName in ConfigurationAccess.RemoteRegistry.EnumKey(_applicationServerRootRegKey))
            {
                // Capability and State are read per machine, so unreadable values show up as -1
                // and Unknown rather than failing the scan.
                var host = new HostConfiguration(machineName, GetCapability(machineName), GetState(machineName));
                var regKey = _applicationServerRootRegKey + machineName + _sDataEndpointsRelativeRegKey;
                // A machine without an SData Endpoints key gets an empty endpoint list.
                foreach (var name in ConfigurationAccess.RemoteRegistry.EnumKey(regKey) ?? new string[0])
                {
                    var endpoint = new Endpoint
                    {
                        Name = name
                    };
                    var key = regKey + @"\" + endpoint.Name;
                    // Missing values become empty strings, which never match the address regex in
                    // ExtractPort.
                    endpoint.Address = ConfigurationAccess.RemoteRegistry.QueryValueString(key, _sDataEndpointAddress, String.Empty);
                    endpoint.Authentication = ConfigurationAccess.RemoteRegistry.QueryValueString(key, _sDataEndpointAuthentication, String.Empty);

                    host.SDataEndpointConfiguration.Add(endpoint);
                }

                result.Add(host);
            }

            return result;
        }

		private static int GetCapability(string key)
		{
			int result;
			try
			{
				key = _applicationServerRootRegKey + key;
				// An empty or non-numeric value makes Convert.ToInt32 throw, which the catch turns
				// into -1.
				result = Convert.ToInt32(ConfigurationAccess.RemoteRegistry.QueryValueString(key, _applicationServerCapability, String.Empty));
			}
			catch 
			{
				result = -1;
			}
			return result;
		}

		private static HostConfiguration.State GetState(string key)
		{
			HostConfiguration.State result;
			key = _applicationServerRootRegKey + key;
			if (Enum.TryParse<HostConfiguration.State>(ConfigurationAccess.RemoteRegistry.QueryValueString(key, _applicationServerState, String.Empty), out result))
				return result;
			return HostConfiguration.State.Unknown;
		}

        private static string GetProtocol()
        {
            // Any nonzero Options\UseHttpForTesting switches every endpoint name and port lookup
            // to plain "http".
            return ConfigurationAccess.RemoteRegistry.QueryValueInt32("Options", "UseHttpForTesting", 0) == 0 ? "https" : "http";
        }

        #endregion
    }
}
