namespace Renlarex.Shared.ControlCenter.SDataClient
{
    using System;
    using System.Linq;
    using System.Linq.Expressions;
    using System.Runtime;
    using System.Threading;
    using System.Threading.Tasks;

    using Renlarex.Core;
    using Renlarex.Core.Configuration;
    using Renlarex.Core.Data;
    using Renlarex.Core.Diagnostics;
    using Renlarex.Core.Expressions;
    using Renlarex.Core.Logging;
    using Renlarex.OfficeLine.Shared;
    using Renlarex.Shared.RealTimeData.Common;
    using Renlarex.Shared.RealTimeData.Common.Utilities;
    using Renlarex.Shared.SData.Client;
    using Renlarex.Shared.SData.Expression;
    using Renlarex.Shared.ServiceModel;

    /// <summary>
    /// The control center client adapter implementation.
    /// </summary>
    /// <remarks>
    /// This ClientAdapter Implementation communicates against the SData Implementation <see cref="SDataClient.SDataContract"/> .
    /// </remarks>
    public partial class ClientCore : IRealTimeDataCore
    {
        /// <summary>
        /// Performs the creation and archiving action on the passed dataContainer.
        /// </summary>
        /// <param name="request"> The data action request to be handled</param>
        /// <param name="context"> The application context</param>
        /// <returns> The result of the data action</returns>
        public async Task<DataActionResult<DataContainer>> ExecuteDataActionAsync(DataActionRequest request, ApplicationContext context)
        {
            // The overloads without a token pass default(CancellationToken), so those calls can
            // never be cancelled.
            return await this.ExecuteDataActionAsync(request, context, default(CancellationToken));
        }

        /// <summary>
        /// Performs the creation and archiving action on the passed dataContainer.
        /// </summary>
        /// <param name="request"> The data action request to be handled</param>
        /// <param name="context"> The application context</param>
        /// <param name="cancellationToken">Token to cancel action</param>
        /// <returns> The result of the data action</returns>
        public async Task<DataActionResult<DataContainer>> ExecuteDataActionAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {
            // Data actions run through MasterDataContext, which supplies the client and receives
            // the caller's context and token.
            return await this.MasterDataContext.ExecuteAsync<DataActionResult<DataContainer>>(
                       client => ServiceAdapter.ReadAsync<DataContainer>(client, request, context, cancellationToken),
                       context,
                       cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Retrieves all report templates.
        /// </summary>
        /// <param name="request">The template request</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The result of the report templates
        /// </returns>
        public async Task<DataActionResult<DataContainer>> GetReportTemplatesAsync(DataActionRequest request, ApplicationContext context)
        {
            return await this.GetReportTemplatesAsync(request, context, default(CancellationToken));
        }

        /// <summary>
        /// Retrieves all report templates.
        /// </summary>
        /// <param name="request">The template request</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The result of the report templates
        /// </returns>
        public async Task<DataActionResult<DataContainer>> GetReportTemplatesAsync(DataActionRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {
            // Templates also go through MasterDataContext, using the template operation instead of
            // a read.
            return await this.MasterDataContext.ExecuteAsync<DataActionResult<DataContainer>>(
                   client => ServiceAdapter.TemplateAsync<DataContainer>(client, request, context, cancellationToken),
                   context,
                   cancellationToken).ConfigureAwait(false);
        }

        /// <summary>
        /// Gets the host settings by key asynchronous.
        /// </summary>
        /// <param name="key">The key of the host settings</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The host settings
        /// </returns>
        public async Task<HostSettings> GetHostSettingsAsync(string key, ApplicationContext context)
        {
            return await this.GetHostSettingsAsync(key, context, default(CancellationToken));
        }

        /// <summary>
        /// Gets the host settings by key asynchronous.
        /// </summary>
        /// <param name="key">The key of the host settings</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The host settings
        /// </returns>
        public async Task<HostSettings> GetHostSettingsAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {
            HostSettings result = null;

            return await this.MetadataContext.ExecuteAsync<HostSettings>(
                       client => Task.FromResult(result = ServiceAdapter.GetItem<HostSettings>(
                                     client,
                                     new ResourceStoreItemIdentifier("ControlCenterMetadata", "HostSettings", key, null, context),
                                     context)),
                       context,
                       cancellationToken);
        }

        /// <summary>
        /// Gets the print and export settings asynchronous.
        /// </summary>
        /// <param name="key">The key of the PrintAndExportSettings</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The PrintAndExportSettings
        /// </returns>
        public async Task<PrintAndExportSettings> GetPrintAndExportSettingsAsync(string key, ApplicationContext context)
        {
            return await this.GetPrintAndExportSettingsAsync(key, context, default(CancellationToken));
        }

        /// <summary>
        /// Gets the print and export settings asynchronous.
        /// </summary>
        /// <param name="key">The key of the PrintAndExportSettings</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The PrintAndExportSettings
        /// </returns>
        public async Task<PrintAndExportSettings> GetPrintAndExportSettingsAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {
            PrintAndExportSettings result = null;

            var printAndExportSettings = await this.MetadataContext.ExecuteAsync<PrintAndExportSettings>(
                                     client => Task.FromResult(result = ServiceAdapter.GetItem<PrintAndExportSettings>(
                                                   client,
                                                   new ResourceStoreItemIdentifier("ControlCenterMetadata", "PrintAndExportSettings", key, null, context),
                                                   context)),
                                     context,
                                     cancellationToken);

            return printAndExportSettings;
        }

        /// <summary>
        /// Gets the control center settings by key asynchronous.
        /// </summary>
        /// <param name="key">The key of the ControlCenterSettings</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The control center settings
        /// </returns>
        public async Task<ControlCenterSettings> GetControlCenterSettingsAsync(string key, ApplicationContext context)
        {
            return await this.GetControlCenterSettingsAsync(key, context, default(CancellationToken));
        }

        /// <summary>
        /// Gets the control center settings by key asynchronous.
        /// </summary>
        /// <param name="key">The key of the ControlCenterSettings</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The control center settings
        /// </returns>
        public async Task<ControlCenterSettings> GetControlCenterSettingsAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {
            var controlCenterSettings = await this.MetadataContext.ExecuteAsync<ControlCenterSettings>(
                                     client => ServiceAdapter.GetItemAsync<ControlCenterSettings>(client, "ControlCenterSettings", key, context, cancellationToken),
                                     context,
                                     cancellationToken).ConfigureAwait(false);

            return controlCenterSettings;
        }

        /// <summary>
        /// Executes a data query against a data source asynchronous.
        /// </summary>
        /// <param name="dataSourceKey">The key of the data source</param>
        /// <param name="requestParams">The request parameters</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The result of the data query
        /// </returns>
        public async Task<DataQueryResult> ExecuteDataQueryAsync(string dataSourceKey, AppConfigRequest requestParams, ApplicationContext context, CancellationToken cancellationToken)
        {
            DataQueryResult result = null;

            return await this.MasterDataContext.ExecuteAsync<DataQueryResult>(
                       client => Task.FromResult(result = ServiceAdapter.ExecuteServiceOperation<AppConfigRequest, DataQueryResult>(
                                     client,
                                     dataSourceKey,
                                     requestParams,
                                     context)),
                       context,
                       cancellationToken);
        }

        /// <summary>
        /// Executes the data from a data reference asynchronous.
        /// </summary>
        /// <param name="dataReferenceKey">The key of the DataReference</param>
        /// <param name="context">The application context</param>
        /// <param name="expression">An optional expression specifying selection criterias.</param>
        /// <returns>
        /// The row result
        /// </returns>
        public async Task<RowSet> GetDataFromDataReferenceAsync(string dataReferenceKey, ApplicationContext context, IExpression expression)
        {
            return await this.GetDataFromDataReferenceAsync(dataReferenceKey, context, expression, default(CancellationToken));
        }

        /// <summary>
        /// Executes the data from a data reference asynchronous.
        /// </summary>
        /// <param name="dataReferenceKey">The key of the DataReference</param>
        /// <param name="context">The application context</param>
        /// <param name="expression">An optional expression specifying selection criterias.</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The row result
        /// </returns>
        public async Task<RowSet> GetDataFromDataReferenceAsync(string dataReferenceKey, ApplicationContext context, IExpression expression, CancellationToken cancellationToken)
        {
            // The timer starts before PrepareContext and the expression conversion, so both count
            // toward the logged duration.
            long executionstarttime = HighResolutionTimer.Now();
            // Every later use, including the logged correlation id, reads the prepared context
            // rather than the one passed in.
            context = this.PrepareContext(context, dataReferenceKey);
            // With no expression, an empty where clause is sent, so the data reference is queried
            // without selection criteria.
            var whereClause = string.Empty;

            if (expression != null)
            {
                // The expression tree is turned into an SData query string filter for the list
                // request.
                whereClause = SDataQueryStringExpressionVisitor.GetSDataQueryString(expression);
            }

            var rowSet = await this.ReferencesContext.ExecuteAsync<RowSet>(
                             client => ServiceAdapter.GetListAsync<RowSet>(client, dataReferenceKey, whereClause, true, context, cancellationToken),
                             context,
                             cancellationToken).ConfigureAwait(false);

            // The time is logged only after the list call returns. An exception skips this line.
            TraceLog.Logger.LogTime("SDataClientAdapter_GetDataFromDataReference", executionstarttime, $"DataReference='{dataReferenceKey}' ", context.CorrelationId);

            return rowSet;
        }

        /// <summary>
        /// Gets the row from a data reference asynchronous.
        /// </summary>
        /// <param name="dataReferenceKey">The key of the DataReference</param>
        /// <param name="itemKey">The row key</param>
        /// <param name="context">The application context</param>
        /// <returns>
        /// The row result
        /// </returns>
        public async Task<Row> GetRowFromDataReferenceAsync(string dataReferenceKey, string itemKey, ApplicationContext context)
        {
            // CancellationToken.None is used here, which has the same effect as default: the call
            // cannot be cancelled.
            return await this.GetRowFromDataReferenceAsync(dataReferenceKey, itemKey, context, CancellationToken.None);
        }

        /// <summary>
        /// Gets the row from a data reference asynchronous.
        /// </summary>
        /// <param name="dataReferenceKey">The key of the DataReference</param>
        /// <param name="itemKey">The row key</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The row result
        /// </returns>
        public async Task<Row> GetRowFromDataReferenceAsync(string dataReferenceKey, string itemKey, ApplicationContext context, CancellationToken cancellationToken)
        {
            Row result = null;

            var row = await this.ReferencesContext.ExecuteAsync<Row>(
                             client => Task.FromResult(result = ServiceAdapter.GetItem<Row>(
                                           client,
                                           dataReferenceKey,
                                           itemKey,
                                           context)),
                             context,
                             cancellationToken);

            return row;
        }

        /// <summary>
        /// Retrieves a uniqe value based on the configured FieldAutoveValueGenerators
        /// </summary>
        /// <param name="fieldAutoValueGeneratorKey">The key of the FieldAutoveValueGenerator</param>
        /// <param name="dataContainer">The dataContainer with information</param>
        /// <param name="context">The application context</param>
        /// <param name="cancellationToken">Cancellation token</param>
        /// <returns>
        /// The create value asynchronous.
        /// </returns>
        public Task<string> CreateAutoValueAsync(string fieldAutoValueGeneratorKey, DataContainer dataContainer, ApplicationContext context, CancellationToken cancellationToken)
        {
            // This completes synchronously with a null value and makes no service call.
            return Task.FromResult(default(string));
        }

        /// <summary>
        /// Tries the get data edit part asynchronous.
        /// </summary>
        /// <param name="partKey">The part key</param>
        /// <param name="configId">The configuration identifier.</param>
        /// <param name="parameters">The parameters.</param>
        /// <param name="context">The application context.</param>
        /// <returns>Result of the query</returns>
        public async Task<DataEditPart> GetDataEditPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
        {
            return await this.GetDataEditPartAsync(partKey, configId, parameters, context, default(CancellationToken));
        }

        /// <summary>
        /// Tries the get data edit part asynchronous.
        /// </summary>
        /// <param name="partKey">The part key</param>
        /// <param name="configId">The configuration identifier.</param>
        /// <param name="parameters">The parameters.</param>
        /// <param name="context">The application context.</param>
        /// <param name="cancellationToken">Token to cancel async method.</param>
        /// <returns>Result of the query</returns>
        public async Task<DataEditPart> GetDataEditPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken)
        {
            DataEditPart result = null;
            // A null or empty part key returns null without a service call, without PrepareContext
            // and without a timing log entry.
            if (string.IsNullOrEmpty(partKey))
            {
                return result;
            }

            long executionstarttime = HighResolutionTimer.Now();
            // The prepared context replaces the caller's context for the rest of the method. The
            // request, the identifier and the logged correlation id all use it.
            context = this.PrepareContext(context, partKey);
            var parameter = new DataContainer();
            parameter["PartKey"] = partKey;
            parameter["ConfigurationId"] = configId;
            // The caller's parameters travel as a nested child named "Parameters" next to the key
            // and configuration id.
            parameter.SetChild(parameters, "Parameters");
            // The identifier is created after PrepareContext, so it is built from the prepared
            // context.
            var identifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataEditPart", partKey, null, context);

            result = await this.MetadataContext.ExecuteAsync<DataEditPart>(
                       client => ExecuteAsync(client),
                       context,
                       cancellationToken).ConfigureAwait(false);

            // The time is logged only when the call completes. If ExecuteAsync throws or is
            // cancelled, nothing is written. The measured span also includes building the request
            // above.
            TraceLog.Logger.LogTime("SDataClientAdapter_GetDataEditPart", executionstarttime, $"Part='{partKey}' ConfigId='{configId}' ", context.CorrelationId);

            return result;
            // Local function that runs one call against the client it is handed. It captures
            // identifier, parameter, context and cancellationToken, so it sees the context already
            // replaced by PrepareContext above. C# allows it to be declared after the return
            // statement.
            async Task<DataEditPart> ExecuteAsync(SDataContract client)
            {
                var resultContainer = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(
                                          client,
                                          identifier,
                                          "GetDataEditPart",
                                          parameter,
                                          context,
                                          cancellationToken).ConfigureAwait(false);

                if (resultContainer != null)
                {
                    // The service answers with a generic DataContainer, which is converted here
                    // into the typed DataEditPart.
                    var dataEditPart = resultContainer.CastAsAndRefreshKeyValue<DataEditPart>();
                    // The returned part carries the same NamedParameters instance the caller
                    // passed in, not a copy sent back by the service.
                    dataEditPart.NamedParameters = parameters;
                    // The environment revision annotation is taken from the client that actually
                    // served this request.
                    return this.AddEnviromentRevisionAnnotation<DataEditPart>(dataEditPart, client);
                }

                // An empty service answer becomes null for the caller. No annotation is applied
                // and no exception is raised.
                return null;
            }
        }

        /// <summary>
        /// Gets the data search part asynchronous.
        /// </summary>
        /// <param name="partKey">The part key</param>
        /// <param name="configId">The configuration identifier.</param>
        /// <param name="parameters">The parameters.</param>
        /// <param name="context">The application context.</param>
        /// <returns>Result of the data search part</returns>
        public async Task<DataSearchPart> GetDataSearchPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
        {
            return await this.GetDataSearchPartAsync(partKey, configId, parameters, context, default(CancellationToken));
        }

        /// <summary>
        /// Gets the data search part asynchronous.
        /// </summary>
        /// <param name="partKey">The part key</param>
        /// <param name="configId">The configuration identifier.</param>
        /// <param name="parameters">The parameters.</param>
        /// <param name="context">The application context.</param>
        /// <param name="cancellationToken">Token to cancel async method.</param>
        /// <returns>Result of the data search part</returns>
        public async Task<DataSearchPart> GetDataSearchPartAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken)
        {
            DataSearchPart result = null;
            // A null or empty part key short-circuits to null, with no request and no log entry.
            if (string.IsNullOrEmpty(partKey))
            {
                return result;
            }

            long executionstarttime = HighResolutionTimer.Now();
            // From here on the prepared context is used, both for the request and for the
            // correlation id in the log.
            context = this.PrepareContext(context, partKey);
            var parameter = new DataContainer();
            parameter["PartKey"] = partKey;
            parameter["ConfigurationId"] = configId;
            parameter.SetChild(parameters, "Parameters");
            // The identifier is built from the prepared context, with the resource type
            // "DataSearchPart".
            var identifier = new ResourceStoreItemIdentifier("ControlCenterMetadata", "DataSearchPart", partKey, null, context);

            result = await this.MetadataContext.ExecuteAsync<DataSearchPart>(
                           client => ExecuteAsync(client),
                           context,
                           cancellationToken).ConfigureAwait(false);

            // This entry is written only on success. Its duration starts before context
            // preparation, so that work is counted too.
            TraceLog.Logger.LogTime("SDataClientAdapter_GetDataSearchPart", executionstarttime, $"Part='{partKey}' ConfigId='{configId}' ", context.CorrelationId);

            return result;
            async Task<DataSearchPart> ExecuteAsync(SDataContract client)
            {
                var resultContainer = await ServiceAdapter.ExecuteServiceOperationAsync<DataContainer, DataContainer>(
                                          client,
                                          identifier,
                                          "GetDataSearchPart",
                                          parameter,
                                          context,
                                          cancellationToken).ConfigureAwait(false);

                if (resultContainer != null)
                {
                    // The generic result container is converted into the typed DataSearchPart.
                    var dataSearchPart = resultContainer.CastAsAndRefreshKeyValue<DataSearchPart>();
                    // The caller's parameters are attached to the result, matching
                    // GetDataEditPartAsync.
                    dataSearchPart.NamedParameters = parameters;
                    // The annotation comes from the client that served the call.
                    return this.AddEnviromentRevisionAnnotation<DataSearchPart>(dataSearchPart, client);
                }

                // An empty service answer gives the caller null.
                return null;
            }
        }
    }
}
