/*
 * Carries endpoint, application, data-set and credential settings; UpdateEndpoint returns a bool,
 * and BaseUrl returns a string for a contract.
 */
#region Using

using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Shared.RealTimeData.Common
{
    public interface IAppServerContext
    {
        string Endpoint { get; set; }
        string Application { get; set; }
        string DataSet { get; set; }
        SecureCredential Credential { get; set; }

        bool UpdateEndpoint();

        string BaseUrl(string contract);
    }
}
