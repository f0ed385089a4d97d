namespace Renlarex.Shared.ControlCenter.SDataClient
{
    #region Imports

    using System;
    using System.Threading;
    using System.Threading.Tasks;

    using Renlarex.Core.Data;
    using Renlarex.Core.Diagnostics;
    using Renlarex.Core.Expressions;
    using Renlarex.Core.Logging;
    using Renlarex.Shared.RealTimeData.Common;
    using Renlarex.Shared.RealTimeData.Common.Utilities;
    using Renlarex.Shared.SData.Client;
    
    #endregion

    /// <summary>
    /// Implementation of <see cref="IRealTimeDataCore" /> to access data via SData
    /// </summary>
    public partial class ClientCore : IRealTimeDataCore
    {
        /// <summary>
        /// Asynchronous function to return report items
        /// </summary>
        /// <param name="request">Parameters to retrieve the report items</param>
        /// <param name="context">The current application context</param>
        /// <param name="cancellationToken">The running operation will be canceled if requested</param>
        /// <returns>
        /// The requested report items
        /// </returns>
        public async Task<DataActionResult<DataContainer>> GetReportItemsAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {            
            // The request supplies its own delegate, so what runs remotely depends on that
            // request, not on this method.
            return await this.MasterDataContext.ExecuteAsync(request.GetReportItems, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Get all configuration units
        /// </summary>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">The running operation will be canceled if requested</param>
        /// <returns>
        /// All configuration units
        /// </returns>
        public async Task<ConfigurationUnits> GetConfigurationUnitsAsync(ApplicationContext context, CancellationToken cancellationToken)
        {            
            ConfigurationUnits result = null;
            // The delegate assigns the outer local and returns the same value, so the local only
            // mirrors what ExecuteAsync returns. An empty filter string asks for the whole list.
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetList<ConfigurationUnits>(s, "ConfigurationUnit", string.Empty, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Get Configuration Unit By Requested Key
        /// </summary>
        /// <param name="key">Requested key</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The ConfigurationUnit with the requested key
        /// </returns>
        public async Task<ConfigurationUnit> GetConfigurationUnitAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ConfigurationUnit result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetItem<ConfigurationUnit>(s, "ConfigurationUnit", key, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Delete Configuration Unit By Requested Key
        /// </summary>
        /// <param name="key">Requested key</param>
        /// <param name="context">The application context</param>
        public async Task<bool> DeleteConfigurationUnitAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {            
            bool result = false;
            // The returned flag comes from the service adapter; the local starts as false, but the
            // method returns whatever ExecuteAsync yields.
            return await this.MasterDataContext.ExecuteAsync((delegate(SDataContract s) { return result = ServiceAdapter.DeleteItem(s, "ConfigurationUnit", key, context); }), context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Save Configuration Unit
        /// </summary>
        /// <param name="unit">Data as configuration unit</param>
        /// <param name="context">The application context</param>
        public async Task<ConfigurationUnit> SaveConfigurationUnitAsync(ConfigurationUnit unit, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ConfigurationUnit result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.PostItem<ConfigurationUnit>(s, "ConfigurationUnit", unit, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Get Configuration DataEditConfigurations. The configurations included all or last configuration version.
        /// </summary>
        /// <param name="context">The application context</param>
        /// <returns>All DataEditConfigurations or last configuration version</returns>
        public async Task<DataEditConfigurations> GetDataEditConfigurationsAsync(ApplicationContext context, CancellationToken cancellationToken)
        {            
            DataEditConfigurations result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetList<DataEditConfigurations>(s, "DataEditConfiguration", string.Empty, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Get DataEditConfiguration By Requested Key
        /// </summary>
        /// <param name="key">Requested key</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The DataEditConfiguration with the requested key
        /// </returns>
        public async Task<DataEditConfiguration> GetDataEditConfigurationAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {            
            DataEditConfiguration result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetItem<DataEditConfiguration>(s, "DataEditConfiguration", key, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Delete DataEditConfiguration By Requested Key
        /// </summary>
        /// <param name="key">Requested key</param>
        /// <param name="context">The application context</param>
        public async Task<bool> DeleteDataEditConfigurationAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {            
            bool result = false;
            return await this.MasterDataContext.ExecuteAsync((delegate(SDataContract s) { return result = ServiceAdapter.DeleteItem(s, "DataEditConfiguration", key, context); }), context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Save DataEditConfiguration
        /// </summary>
        /// <param name="unit">DataEditConfiguration</param>
        /// <param name="context">The application context</param>
        public async Task<DataEditConfiguration> SaveDataEditConfigurationAsync(DataEditConfiguration unit, ApplicationContext context, CancellationToken cancellationToken)
        {            
            DataEditConfiguration result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.PostItem<DataEditConfiguration>(s, "DataEditConfiguration", unit, context); }, context, cancellationToken).ConfigureAwait(false);      
        }

        /// <summary>
        /// Asynchronous function to return a Report Part
        /// </summary>
        /// <param name="partKey">The key of the requested part</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The desired report part with the requested dimensions (including parameters and style parts)
        /// </returns>
        public async Task<ReportPart> GetReportPartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportPart part = null;
            ReportPart result = null;

            // An empty or null part key skips the service call, the timing and the log entry, and
            // the method returns null rather than throwing.
            if (!string.IsNullOrEmpty(partKey))
            {
                // The timer starts before the context is prepared, so the logged time covers the
                // preparation as well as the remote call.
                var start = HighResolutionTimer.Now();

                // The context is replaced before anything else uses it, so the identifier, the
                // service call and the log entry below all see the prepared context for this part
                // key, not the caller's original one.
                context = this.PrepareContext(context, partKey);

                var parameters = new DataContainer();
                parameters["PartKey"] = partKey;
                parameters["ConfigurationId"] = configId;

                // The identifier names the metadata resource and the part key with no filter
                // expression; it is built once and captured by the delegate below.
                var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPart", partKey, null, context);

                // Report parts are read through the metadata context with a service operation,
                // while the list queries in this class go through the master data context.
                result = await this.MetadataContext.ExecuteAsync(async delegate(SDataContract s)
                {
                    // This is the only call in this file that awaits the service inside the
                    // delegate; the delegate is async, so ExecuteAsync receives a task here rather
                    // than a finished value.
                    var data = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(s, resourceStoreItemIdentifier, "GetReportPart", parameters, context, cancellationToken).ConfigureAwait(false);
                    // The returned container is cast to a ReportPart and its key value refreshed;
                    // a null response from the service would fail here before anything is logged.
                    return data.CastAsAndRefreshKeyValue<ReportPart>();
                }, context, cancellationToken).ConfigureAwait(false);
                // The part is assigned only after the awaited call completes, so a cancelled or
                // failed call leaves nothing to return and the exception propagates instead.
                part = result;

                // The time is logged only on success; if the call throws, no entry is written. The
                // correlation id links this entry to the other log entries of the same request.
                TraceLog.Logger.LogTime("SDataClientAdapter_GetReportPart", start, string.Format("Part='{0}' ConfigId='{1}' ", partKey, configId),  context.CorrelationId);
            }

            return part;
        }
        
        /// <summary>
        /// Get ReportParts by Resource
        /// </summary>
        /// <param name="resourceStoreItemIdentifier">The ResourceStoreItemIdentifier with the resource and the found parts</param>
        /// <param name="context">The respective Application Context</param>
        /// <function returns "ReportParts"></function>
        public async Task<ReportParts> GetReportPartsAsync(ResourceStoreItemIdentifier resourceStoreItemIdentifier, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportParts result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) {  return result = ServiceAdapter.GetList<ReportParts>(s, resourceStoreItemIdentifier, context); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Get ReportDefinitions by Resource
        /// </summary>
        /// <param name="resourceStoreItemIdentifier">The ResourceStoreItemIdentifier with the resource and the found definitions</param>
        /// <param name="context">The respective Application Context</param>
        /// <function returns "ReportDefinitions"></function>
        public async Task<ReportDefinitions> GetReportDefinitionsAsync(ResourceStoreItemIdentifier resourceStoreItemIdentifier, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportDefinitions result = null;
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetList<ReportDefinitions>(s, resourceStoreItemIdentifier, context); }, context, cancellationToken).ConfigureAwait(false);
        }
        
        /// <summary>
        /// Get ReportPrinters with a given expression for filtering
        /// </summary>
        /// <param name="expression">The given expression</param>
        /// <param name="context">The given application context</param>
        /// <function returns "ReportPrinters"></function>
        public async Task<ReportPrinters> GetReportPrintersAsync(IExpression expression, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportPrinters result = null;
            // A null key with an expression asks for a filtered list; the expression is passed
            // through unchanged, so a null expression presumably means no filter.
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetList<ReportPrinters>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", null, expression, context), context); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Get a ReportPrinter by a selector value
        /// </summary>
        /// <param name="selector">The selector value</param>
        /// <param name="context">The given application context</param>
        /// <function returns "ReportPrinter"></function>
        public async Task<ReportPrinter> GetReportPrinterAsync(string selector, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportPrinter result = null;
            // The selector goes into the key slot of the identifier and no expression is given, so
            // exactly one printer is addressed.
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.GetItem<ReportPrinter>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", selector, null, context), context); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Create an new ReportPrinter
        /// </summary>
        /// <param name="reportPrinter">The report printer to be created</param>
        /// <param name="context">The given application context</param>
        /// <function returns "ReportPrinter"></function>
        public async Task<ReportPrinter> CreateReportPrinterAsync(ReportPrinter reportPrinter, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportPrinter result = null;
            // Creation posts to the collection, so the identifier carries neither key nor
            // expression; the printer sent in identifies itself.
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.PostItem<ReportPrinter>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", null, null, context), reportPrinter, context); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Update an existing ReportPrinter
        /// </summary>
        /// <param name="reportPrinter">The report printer to be updated</param>
        /// <param name="context">The given application context</param>
        /// <function returns "ReportPrinter"></function>
        public async Task<ReportPrinter> UpdateReportPrinterAsync(ReportPrinter reportPrinter, ApplicationContext context, CancellationToken cancellationToken)
        {            
            ReportPrinter result = null;
            // Update uses a put on the collection identifier, again without a key, so the printer
            // object must carry its own key.
            return await this.MasterDataContext.ExecuteAsync(delegate(SDataContract s) { return result = ServiceAdapter.PutItem<ReportPrinter>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", null, null, context), reportPrinter, context); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Delete ReportPrinter by a selector value
        /// </summary>
        /// <param name="selector">The selector value</param>
        /// <param name="context">The given application context</param>
        public async Task<bool> DeleteReportPrinterAsync(string selector, ApplicationContext context, CancellationToken cancellationToken)
        {            
            bool result = false;
            // Deletion addresses the printer by selector only; the result is the adapter's flag.
            return await this.MasterDataContext.ExecuteAsync((delegate(SDataContract s) { return result = ServiceAdapter.DeleteItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "ReportPrinter", selector, null, context), context); }), context, cancellationToken).ConfigureAwait(false);
        }
        
        /// <summary>
        /// Save recent lists
        /// </summary>
        /// <param name="lists">Recent lists for save</param>
        /// <param name="context">The given application context</param>
        /// <function returns "SaveRecentListsResponse"></function>
        public async Task<SaveRecentListsResponse> SaveRecentListsAsync(ShortRecentLists lists, ApplicationContext context, CancellationToken cancellationToken)
        {            
            var request = new SaveRecentListsRequest { RecentLists = lists };
            // Recent list operations run through the metadata context, and the delegate returns
            // the adapter task directly; ExecuteAsync awaits it. The cancellation token is passed
            // both to the operation and to the context.
            return await this.MetadataContext.ExecuteAsync(delegate(SDataContract s) { return ServiceAdapter.ExecuteServiceOperationAsync<SaveRecentListsRequest, SaveRecentListsResponse>(s, "SaveRecentLists", request, context, cancellationToken); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Get recent list
        /// </summary>
        /// <param name="resource">Resource type</param>
        /// <param name="name">Name of recent list</param>
        /// <param name="dataClassFullname">Fullname of data class entity</param>
        /// <param name="context">The given application context</param>
        /// <function returns "GetRecentListResponse"></function>
        public async Task<GetRecentListResponse> GetRecentListAsync(string resource, string name, string dataClassFullname, string dataClassFilterValues, ApplicationContext context, CancellationToken cancellationToken)
        {            
            // All four filter values are passed as given; none are checked here, so null values
            // reach the service unchanged.
            var request = new GetRecentListRequest { Resource = resource, Name = name, DataClassFullname = dataClassFullname, DataClassFilterValues = dataClassFilterValues };
            return await this.MetadataContext.ExecuteAsync(delegate(SDataContract s) { return ServiceAdapter.ExecuteServiceOperationAsync<GetRecentListRequest, GetRecentListResponse>(s, "GetRecentList", request, context, cancellationToken); }, context, cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Delete recent list
        /// </summary>
        /// <param name="lists">Recent lists for delete</param>
        /// <param name="context">The given application context</param>
        /// <function returns "DeleteRecentListResponse"></function>
        public async Task<DeleteRecentListResponse> DeleteRecentListsAsync(ShortRecentLists lists, ApplicationContext context, CancellationToken cancellationToken)
        {            
            var request = new DeleteRecentListRequest { RecentLists = lists };
            // The operation name is the plural DeleteRecentLists while the request and response
            // types are singular; the string must match the service operation name.
            return await this.MetadataContext.ExecuteAsync(delegate(SDataContract s) { return ServiceAdapter.ExecuteServiceOperationAsync<DeleteRecentListRequest, DeleteRecentListResponse>(s, "DeleteRecentLists", request, context, cancellationToken); }, context, cancellationToken).ConfigureAwait(false);
        }
    }    

}
