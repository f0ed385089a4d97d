using System;
using System.Collections.Generic;

namespace Renlarex.Shared.ApplicationServer
{
    /// <summary>
    /// One application server host as registered in the remote registry: its name, capability
    /// bits, state and SData endpoints.
    /// </summary>
    public class HostConfiguration
    {
        /// <summary>
        /// Stored in the remote registry by name.
        /// </summary>
        public enum State
        {
            Unknown,
            Stopped,
            Running
        }

        public HostConfiguration(string host, int capability, State hostState)
        {
            Host = host;
            Capability = capability;
            HostState = hostState;
            SDataEndpointConfiguration = new Endpoints();
        }

        public string Host { get; private set; }

        public int Capability { get; private set; }

        public State HostState { get; private set; }

        public Endpoints SDataEndpointConfiguration { get; private set; }
    }

    public class HostsConfiguration : List<HostConfiguration>
    {
    }

    public interface IEndpoint
    {
        string Name { get; }

        string Address { get; }

        string Authentication { get; }
    }

    public interface IEndpoints : IEnumerable<IEndpoint>
    {
    }

    public class Endpoint : IEndpoint
    {
        public string Name { get; set; }

        public string Address { get; set; }

        public string Authentication { get; set; }
    }

    public class Endpoints : List<IEndpoint>, IEndpoints
    {
    }
}
