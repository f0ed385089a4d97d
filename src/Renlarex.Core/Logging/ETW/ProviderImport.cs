/*
 * Supplies a fixed in-code list of providers, with a single entry, and looks up a provider's
 * display name by GUID. Each read of Dummies runs the iterator again and creates new Provider
 * objects.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Logging.ETW
{
    public class ProviderImport
    {
        public static List<IProvider> ImportProviders()
        {
            return new List<IProvider>(Dummies);
        }

        public static string GetVisualProviderName(Guid id)
        {
            foreach (var dummy in Dummies)
            {
                if (dummy.Id == id)
                {
                    return dummy.Name;
                }
            }
            // Null when no listed provider has the GUID.
            return null;
        }


        private static IEnumerable<IProvider> Dummies
        {
            get
            {
                yield return new Provider(new Guid("{08F36BC6-D38D-45BC-99DB-C995729A5D0E}"), "Northwind Application Server");
            }
        }
    }
}
