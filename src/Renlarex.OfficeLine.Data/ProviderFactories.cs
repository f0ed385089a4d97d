/*
 * Chooses a provider factory from the device's configured server type, building the Sql or Jet
 * factory around that same device.
 */
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Jet;
using Renlarex.OfficeLine.Data.Sql;

namespace Renlarex.OfficeLine.Data
{
    internal static class ProviderFactories
    {
        public static IProviderFactory GetProviderFactory( IGenericDevice device )
        {
            switch (device.SourceConfiguration.ServerType)
            {
                case DataServerType.Sql:
                    return new SqlProviderFactory( device );

                case DataServerType.Jet:
                    return new JetProviderFactory( device );
            }

            // Any server type other than Sql or Jet falls through the switch, so the caller gets
            // null rather than an exception.
            return null;
        }
    }
}
