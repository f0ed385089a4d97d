/*
 * Holds where and how to reach an application server and builds service addresses by joining the
 * endpoint, the application, a contract name and the data set with slashes.
 */
using System;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class AppServerContext : IAppServerContext
    {
        public string Endpoint { get; set; }
        public string Application { get; set; }
        public string DataSet { get; set; }
        public SecureCredential Credential { get; set; }

        public virtual bool UpdateEndpoint()
        {
            return true;
        }

        public string BaseUrl(string contract)
        {
            if (string.IsNullOrEmpty(contract))
            {
                throw new ArgumentNullException("contract");
            }

            // For example, Endpoint "srv", Application "app", contract "Orders" and DataSet "d1"
            // give "srv/app/Orders/d1"; a null part becomes an empty segment, as in
            // "srv//Orders/d1".
            return string.Join("/", new[] { Endpoint, Application, contract, DataSet });
        }
    }
}
