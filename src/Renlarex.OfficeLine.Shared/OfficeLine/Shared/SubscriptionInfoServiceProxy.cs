using System.Collections.Generic;
using Renlarex.OfficeLine.Contracts;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Proxy für den ISubscriptionInfoService, dieser behandelt in vorhandenen Alt-Umgebungen die Aufrufe
    /// im SD4 Host und im klassischen, SDATA Modus.
    /// </summary>
    public class SubscriptionInfoServiceProxy : ISubscriptionInfoService
    {
        readonly InstanceFactory<Contracts.ISubscriptionInfoService> _factory;


        // Default ctor
        public SubscriptionInfoServiceProxy()
        {
            _factory = ApplicationManagementServiceFactory.SubscriptionInfoService();
        }

        public IEnumerable<SubscriptionInfo> GetSubscriptionInfo()
        {
            return _factory.GetInstance().GetSubscriptionInfo();
        }
    }
}
