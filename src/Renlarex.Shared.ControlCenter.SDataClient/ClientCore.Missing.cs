// Members of IRealTimeDataCore (part 031) that none of the ClientCore files of this part holds in
// the form the interface names. Written from the interface and from the neighbouring members:
// the same requests in the other argument orders (ClientCore.PartsAndDataServices, ClientCore.DataActionsSettingsAndDataParts), the operation name
// of the sync DataService call (ClientCore.CallsDataClassesAndSettings) and the request/response operations (ClientCore.RecordsConfigurationsAndReports).
using System;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Client;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    public partial class ClientCore : IRealTimeDataCore
    {
        public Task<FunctionSet> CallDynamicMenuAsync(ApplicationContext context, string dllName, string className, NamedParameters parameters, CancellationToken cancellationToken)
        {
            return CallDynamicMenuAsync(dllName, className, parameters, context, cancellationToken);
        }

        public Task<DataServiceExecuteResponse> ExecuteDataServiceAsync(DataServiceExecuteRequest request, ApplicationContext context, CancellationToken cancellationToken)
        {
            // The same operation name as the synchronous ExecuteDataService.
            var operationName = request.ResourceName.Replace('.', '_') + "_Execute";
            return ExecuteDataServiceAsync(operationName, request, context, cancellationToken);
        }

        public Task<ControlCenterSettings> LoadControlCenterSettingsAsync(string key, ApplicationContext context, CancellationToken cancellationToken)
        {
            return GetControlCenterSettingsAsync(key, context, cancellationToken);
        }

        public DataQueryResult GetDataFromDataSource(string dataSourceKey, AppConfigRequest requestParams, ApplicationContext context)
        {
            return TaskHelper.RunSync(() => ExecuteDataQueryAsync(dataSourceKey, requestParams, context, CancellationToken.None));
        }

        public ReportParameters GetReportParameters(ApplicationContext context)
        {
            return MetadataContext.Execute(s => ServiceAdapter.GetList<ReportParameters>(s, "ReportParameters", null, context), context);
        }

        public Beleg LoadBeleg(string key, int erfassungsArt, ApplicationContext context)
        {
            var request = new DataContainer();
            request["Key"] = key;
            request["ErfassungsArt"] = erfassungsArt;
            return MasterDataContext.Execute(s => ServiceAdapter.ExecuteServiceOperation<DataContainer, Beleg>(s, "LoadBeleg", request, context), context);
        }

        public Beleg CreateBeleg(Beleg belegData, ApplicationContext context)
        {
            return MasterDataContext.Execute(s => ServiceAdapter.PostItem(s, "Beleg", belegData, context), context);
        }

        public Beleg UpdateBeleg(string key, Beleg belegData, ApplicationContext context, string rowVersion)
        {
            // The row version travels as the version stamp, which PutItem sends as If-Match.
            belegData.VersionStamp = rowVersion;
            return MasterDataContext.Execute(s => ServiceAdapter.PutItem(s, "Beleg", belegData, key, context), context);
        }

        public Beleg DeleteBeleg(string key, int erfassungsArt, ApplicationContext context)
        {
            var request = new DataContainer();
            request["Key"] = key;
            request["ErfassungsArt"] = erfassungsArt;
            return MasterDataContext.Execute(s => ServiceAdapter.ExecuteServiceOperation<DataContainer, Beleg>(s, "DeleteBeleg", request, context), context);
        }

        public UpdateBelegnachweiseResponse UpdateBelegnachweise(UpdateBelegnachweiseRequest request, ApplicationContext context)
        {
            return MasterDataContext.Execute(s => ServiceAdapter.ExecuteServiceOperation<UpdateBelegnachweiseRequest, UpdateBelegnachweiseResponse>(s, "UpdateBelegnachweise", request, context), context);
        }

        /// <summary>
        /// Reloads the schemas of the contexts that Reinitialize invalidated; the others keep
        /// theirs.
        /// </summary>
        private async Task ReloadSchemasAsync()
        {
            ApplicationContext context = _context;
            await MetadataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
            await DataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
            await ReferencesContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
            await MasterDataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
        }
    }
}
