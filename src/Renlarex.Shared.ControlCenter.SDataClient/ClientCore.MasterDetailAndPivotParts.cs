namespace Renlarex.Shared.ControlCenter.SDataClient
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;
    using Renlarex.Core.Data;
    using Renlarex.Core.Diagnostics;
    using Renlarex.Core.Logging;
    using Renlarex.Shared.RealTimeData.Common;
    using Renlarex.Shared.RealTimeData.Common.Utilities;
    using Renlarex.Shared.SData.Client;

    /// <summary>
    /// Represents SData implementation for IRealTimeDataCore
    /// </summary>
    /// <seealso cref="Renlarex.Shared.RealTimeData.Common.IRealTimeDataCore" />
    public partial class ClientCore : IRealTimeDataCore
    {
        #region Public Methods

        /// <summary>
        /// Gets the master-detail part for the specified configuration.
        /// </summary>
        /// <param name="partKey">The part key to load.</param>
        /// <param name="configId">The configuration id to load.</param>
        /// <param name="parameters">Named parameters.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <returns>The master-detail part for the specified configuration.</returns>
        public async Task<MasterDetailPart> GetMasterDetailPartAsync(
            string partKey,
            string configId,
            NamedParameters parameters,
            ApplicationContext context,
            CancellationToken cancellationToken)
        {
            // An empty or null key returns null before any timing, context preparation or service
            // call.
            if (string.IsNullOrEmpty(partKey))
            {
                return null;
            }

            long startTime = HighResolutionTimer.Now();
            // The prepared context replaces the caller's one. It is used for the identifier, the
            // service call and the log entry's correlation id.
            context = this.PrepareContext(context, partKey);
            var parameter = new DataContainer();
            parameter["PartKey"] = partKey;
            parameter["ConfigurationId"] = configId;
            // The named parameters travel under the "Parameters" child of the request. They are
            // also reattached to the returned part, so callers see exactly what they passed in.
            parameter.SetChild(parameters, "Parameters");

            ResourceStoreItemIdentifier identifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "MasterDetailPart", partKey, null, context);
            MasterDetailPart part = await this.MetadataContext.ExecuteAsync(
                async (s) =>
                {
                    var result = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(s, identifier, "GetMasterDetailPart", parameter, context, cancellationToken).ConfigureAwait(false);
                    if (result != null)
                    {
                        MasterDetailPart resultAsMasterDetailPart = result.CastAsAndRefreshKeyValue<MasterDetailPart>();
                        // The part keeps the caller's parameters instead of any echoed back by the
                        // server.
                        resultAsMasterDetailPart.NamedParameters = parameters;
                        // A multi-detail master has its drilldown cleared here, so the part that
                        // is returned never carries one, whatever the server sent.
                        // The PartType of part 031 names no MultiDetailPart; compared by name.
                        if (resultAsMasterDetailPart.MasterMetadata != null && (resultAsMasterDetailPart.MasterMetadata.Type.Value.ToString() == "MultiDetailPart" && resultAsMasterDetailPart.MasterMetadata.Instance != null))
                        {
                            resultAsMasterDetailPart.MasterMetadata.Instance.Drilldown = null;
                        }

                        // Parts are annotated with the environment revision from the metadata
                        // session that served them.
                        return this.AddEnviromentRevisionAnnotation(resultAsMasterDetailPart, s);
                    }

                    // A null result from the service becomes a null part, and no cache reset
                    // happens for it.
                    return null;
                }, context, cancellationToken).ConfigureAwait(false);

            if (part != null && (!string.IsNullOrEmpty(part.ModificationAssemblyName) || !string.IsNullOrEmpty(part.ModificationClassName)))
            {
                // A part that names a modification assembly or class is not kept in the shared
                // cache under this identifier. The cache slot is reset after every such load, so
                // the next request goes back to the service.
                ClientCore.Cache[identifier] = null;
            }

            // The elapsed time covers context preparation and the full service round trip. It is
            // logged even when the part is null.
            TraceLog.Logger.LogTime("SDataClientAdapter_GetMasterDetailPart", startTime, string.Format("Part='{0}' ConfigId='{1}' ", partKey, configId), context.CorrelationId);
            return part;
        }

        /// <summary>
        /// Gets the pivot part for the specified configuration.
        /// </summary>
        /// <param name="partKey">The part key to load.</param>
        /// <param name="configId">The configuration id to load.</param>
        /// <param name="parameters">Named parameters.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <returns>The pivot part for the specified configuration.</returns>
        public async Task<PivotPart> GetPivotPartAsync(
            string partKey,
            string configId,
            NamedParameters parameters,
            ApplicationContext context,
            CancellationToken cancellationToken)
        {
            // An empty or null key returns null before the data source index is parsed.
            if (string.IsNullOrEmpty(partKey))
            {
                return null;
            }

            long startTime = HighResolutionTimer.Now();
            context = this.PrepareContext(context, partKey);
            var parameter = new DataContainer();
            parameter["PartKey"] = partKey;
            parameter["ConfigurationId"] = configId;
            parameter.SetChild(parameters, "Parameters");

            ResourceStoreItemIdentifier identifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "PivotPart", partKey, null, context);

            // Get the DataSourceIndex
            int dataSourceIndex = -1;
            if (parameters != null && parameters.TryGetItem("$DataSourceIndex") != null)
            {
                // The value is parsed with int.Parse. Text that is not an integer throws a
                // FormatException before any service call is made. When the parameter is absent
                // the index stays -1.
                dataSourceIndex = int.Parse(parameters.TryGetItem("$DataSourceIndex").Value);
            }

            PivotPart part = await this.MetadataContext.ExecuteAsync(
                async (s) =>
                {
                    // Get the pivot part from the server
                    var result = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(s, identifier, "GetPivotPart", parameter, context, CancellationToken.None).ConfigureAwait(false);
                    if (result != null)
                    {
                        PivotPart resultAsPivotPart = result.CastAsAndRefreshKeyValue<PivotPart>();
                        resultAsPivotPart.NamedParameters = parameters;
                        // The index is copied onto every pivot part loaded here, so -1 reaches
                        // callers whenever no data source index was passed in.
                        resultAsPivotPart.SelectedDataSourceIndex = dataSourceIndex;
                        // Pivot parts are always returned with real-time refresh disabled,
                        // regardless of the value the server sent.
                        resultAsPivotPart.Refresh = (short)RealTimeRefreshMode.Disabled;

                        return this.AddEnviromentRevisionAnnotation(resultAsPivotPart, s);
                    }

                    return null;
                }, context, cancellationToken).ConfigureAwait(false);

            // The log entry name uses a hyphen, unlike the underscore used in the master-detail
            // entry.
            TraceLog.Logger.LogTime("SDataClientAdapter-GetPivotPart", startTime, string.Format("Part='{0}' ConfigId='{1}' ", partKey, configId), context.CorrelationId);
            return part;
        }

#if DUPLICATE_OF_CLIENTCORE_DATA_ACTIONS_SETTINGS_AND_DATA_PARTS
        // The same member stands in ClientCore.DataActionsSettingsAndDataParts.cs (with its load-time log); that copy is built.
        /// <summary>
        /// Gets the data search part for the specified configuration.
        /// </summary>
        /// <param name="partKey">The part key to load.</param>
        /// <param name="configId">The configuration id to load.</param>
        /// <param name="parameters">Named parameters.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <returns>The data search part for the specified configuration.</returns>
        public async Task<DataSearchPart> GetDataSearchPartAsync(
            string partKey,
            string configId,
            NamedParameters parameters,
            ApplicationContext context,
            CancellationToken cancellationToken)
        {
            // An empty or null key returns null before any service call is made.
            if (string.IsNullOrEmpty(partKey))
            {
                return null;
            }

            long startTime = HighResolutionTimer.Now();
            context = this.PrepareContext(context, partKey);
            var parameter = new DataContainer();
            parameter["PartKey"] = partKey;
            parameter["ConfigurationId"] = configId;
            parameter.SetChild(parameters, "Parameters");

            ResourceStoreItemIdentifier identifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataSearchPart", partKey, null, context);

            DataSearchPart part = await this.MetadataContext.ExecuteAsync(
                async (s) =>
                {
                    var result = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(s, identifier, "GetDataSearchPart", parameter, context, cancellationToken).ConfigureAwait(false);
                    if (result != null)
                    {
                        DataSearchPart resultAsDataSearchPart = result.CastAsAndRefreshKeyValue<DataSearchPart>();
                        resultAsDataSearchPart.NamedParameters = parameters;
                        return this.AddEnviromentRevisionAnnotation(resultAsDataSearchPart, s);
                    }

                    return null;
                }, context, cancellationToken).ConfigureAwait(false);

            // Unlike the other part loaders, this one records no load time.
            return part;
        }

#endif

        /// <summary>
        /// Executes a data service request.
        /// </summary>
        /// <param name="request">The execution request.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <returns>The action response</returns>
        public async Task<DataServiceExecuteResponse> ExecuteAsync(
            DataServiceExecuteRequest request,
            ApplicationContext context,
            CancellationToken cancellationToken)
        {
            // Dots in the resource name become underscores, and "_Execute" is appended to form the
            // operation name. For example, "Sales.Orders" becomes "Sales_Orders_Execute". A null
            // request or resource name throws here.
            string operationName = request.ResourceName.Replace('.', '_') + "_Execute";
            DataServiceExecuteResponse result = await this.MasterDataContext.ExecuteAsync((s) =>
            {
                // Requests go through the master data context, not the metadata context used to
                // load parts.
                return ServiceAdapter.ExecuteDataServiceAsync(s, operationName, request, context, cancellationToken);
            }, context, cancellationToken).ConfigureAwait(false);

            return result;
        }
        #endregion
    }
}
