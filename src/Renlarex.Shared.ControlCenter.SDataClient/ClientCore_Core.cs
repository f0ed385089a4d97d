/*
 * Adds to the partial ClientCore an async call that deletes the recent list on the server, either
 * for every client or only for the calling one. It builds a DeleteRecentListRequest and posts it
 * raw through MetadataContext.ExecuteAsync, passing the same application context and cancellation
 * token to both layers, then returns the typed response unchanged.
 */
using System;
using System.Collections.Concurrent;
using System.Threading;
using System.Threading.Tasks;

using Renlarex.Core.Data;
using Renlarex.Core.Expressions;
using Renlarex.Core.Logging;
using Renlarex.Core.Resources;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.RealTimeData.Common.ConvertibleObjects;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Interfaces;
using Renlarex.Shared.RealTimeData.Common.Metadata;
using Renlarex.Shared.RealTimeData.Common.Metadata.Resources;
using Renlarex.Shared.SData;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.XmlSerialization;
using Renlarex.Shared.ServiceModel.Interaction;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    public partial class ClientCore : IRealTimeDataCore   {
        public async Task<DeleteRecentListResponse> DeleteRecentListAsync(bool onlyForCurrentClient, ApplicationContext context, CancellationToken cancellationToken) {
            var request = new DeleteRecentListRequest() {OnlyForCurrentClient = onlyForCurrentClient};
            // ConfigureAwait(false) lets the rest of the method resume on any thread, so a caller
            // that blocks on this task from a UI synchronization context does not deadlock.
            var response = await MetadataContext.ExecuteAsync(_ => _.PostRawAsync<DeleteRecentListRequest, DeleteRecentListResponse>(request, context, cancellationToken), context, cancellationToken).ConfigureAwait(false);
            return response;
        }

    }
}
