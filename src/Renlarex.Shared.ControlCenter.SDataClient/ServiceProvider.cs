/*
 * Builds an SData service contract from ClientSettings. It chooses Windows or basic authentication
 * from the credential, sets the media types, a timeout and the proxy use, and then creates the
 * contract against BaseUrl. GetService blocks on GetServiceAsync through TaskHelper.RunSync.
 * Cancellation is logged and rethrown, while other failures are logged and translated with
 * BaseUrl.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Schema;
using Renlarex.Shared.Web;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal static class ServiceProvider
    {
        public static SDataContract GetService(ClientSettings settings, ContractDefinition contract = null)
        {
            return TaskHelper.RunSync(() => GetServiceAsync(settings, contract));
        }

        public static async Task<SDataContract> GetServiceAsync(ClientSettings settings, ContractDefinition contract = null)
        {
            if (settings == null) throw new ArgumentNullException("settings");

            try
            {
                // A null MediaTypes falls back to the shared JSON-only array.
                var mediaTypes = settings.MediaTypes ?? _defaultMediaTypes;

                var clientSettings = settings.Credential.UseIntegratedSecurity
                    ? SDataClientConfiguration.CreateWithWindowsAuthentication()
                    : SDataClientConfiguration.CreateWithBasicAuthentication(settings.Credential.Name, settings.Credential.Password);
                clientSettings.ContentTypeNegotiation.Set(mediaTypes);
                // The developer version replaces this value with 1800000, six times larger.
                clientSettings.Timeout = 300000;
                // Entwicklerversion hat einen sehr großen Datenbestand und dement. erfordert es große Abfragen
                if (MetadataVersion
                        .IsDeveloperVersion)
                    clientSettings.Timeout = 1800000;
                clientSettings.UseProxy = UseProxy();
                
                var client = new Renlarex.Shared.SData.Client.SDataClient(clientSettings);

                // A malformed or null BaseUrl makes the Uri constructor throw, and the general
                // catch translates that exception like any other.
                return await SDataContract.CreateSDataContractAsync(client, new Uri(settings.BaseUrl), contract).ConfigureAwait(false);
            }
            catch (OperationCanceledException ex)
            {
                TraceLog.Logger.WithFuncCtx().LogWarning(ex.ToString());
                throw;
            }
            catch (Exception ex)
            {
                TraceLog.Logger.WithFuncCtx().LogError(ex.ToString());
                var result = ex.HandleAppServerRequestException(settings.BaseUrl);
                // Same pattern as elsewhere: the original is rethrown with its stack trace when
                // the handler returns it unchanged.
                if (Equals(ex, result))
                    throw;
                else
                    throw result;
            }
        }

        private static bool UseProxy()
        {
            // Any non-zero result turns the proxy on, and only a stored 0 turns it off. The value
            // 1 is passed as the fallback.
            return Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValueInt32("SData", "Proxy_Benutzen", 1) != 0;
        }

        /// <summary>
        /// A single static array that every call without its own MediaTypes passes to
        /// ContentTypeNegotiation.Set.
        /// </summary>
        private static readonly MediaType[] _defaultMediaTypes = new[] { MediaType.JSON };
    }
}
