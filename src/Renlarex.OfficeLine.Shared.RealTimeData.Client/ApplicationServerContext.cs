using System;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.ServerConfiguration;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.OfficeLine.Shared.RealTimeData.Client
{
    /// <summary>
    /// The ERP's SData application server of a user: the endpoint is the one the remote registry
    /// lists for the user's credential (<see cref="ServerConfigurationProxy.GetSDataHttpsEndpoint(bool, int, int)"/>),
    /// and asking for another one picks again among the servers that answer.
    /// </summary>
    public class ApplicationServerContext : AppServerContext
    {
        /// <summary>
        /// Capability bit of an application server that serves SData requests (the metadata master
        /// holds bit 2 besides).
        /// </summary>
        private const int SDataCapability = 1;

        /// <summary>
        /// Looks the endpoint up; true when it differs from the one used so far. No endpoint found
        /// (no server running, none reachable, no remote registry) leaves the current one, so a
        /// context that never found one keeps an empty endpoint.
        /// </summary>
        public override bool UpdateEndpoint()
        {
            string address;
            try
            {
                address = ServerConfigurationProxy.GetSDataHttpsEndpoint(Credential.UseIntegratedSecurity,
                                                                         ServerConfigurationProxy.GetSDataLoadBalancingHash(Credential),
                                                                         SDataCapability).Address;
            }
            catch (Exception ex)
            {
                Logger.LogError("No SData endpoint: {0}", ex.Message);
                return false;
            }

            if (string.Equals(address, Endpoint, StringComparison.OrdinalIgnoreCase))
                return false;

            Endpoint = address;
            return true;
        }
    }
}
