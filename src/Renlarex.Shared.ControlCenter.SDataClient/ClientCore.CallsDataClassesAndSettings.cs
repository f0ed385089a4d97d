/*
 * Forwards macro DLL calls, data references, dynamic menus, data services, data-class helpers,
 * permissions and settings to named remote service operations through ServiceAdapter, each run
 * inside the Execute method of MetadataContext, MasterDataContext or DataContext. The lambdas
 * passed to Execute fill captured locals, and the method reads them only after Execute returns, so
 * when a response is null the values set before the call are what the caller gets. Several
 * synchronous Get and Load methods block on async counterparts through TaskHelper.RunSync with
 * CancellationToken.None. GetPermissions keeps responses in _permissions for reuse, and
 * GetDataFromPart temporarily raises the DataContext service timeout and restores it afterwards.
 */
using System;
using System.Linq;
using System.Threading;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Expressions;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Client;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
	public partial class ClientCore : IRealTimeDataCore
	{
		/// <summary>
		/// Sends the DLL and class names with the parameters as a CallMacroDLL operation and
		/// returns the "Parameters" child of the response, or null when the response is null.
		/// </summary>
		public NamedParameters CallMacroDLL(string dllName, string className, NamedParameters parameters, ApplicationContext context, ref bool cancel, ref string cancelMessage, DataContainer oldRecord, DataContainer newRecord)
		{
			NamedParameters result = null;
			// C# does not let a lambda capture ref parameters, so the lambda works on these
			// copies; when the response is null the caller's incoming cancel values are written
			// back unchanged.
			bool cancelTmp = cancel;
			string cancelMessageTmp = cancelMessage;

			var request = new CallMacroDLLRequest { ApplicationId = context.ApplicationId, DLLName = dllName, ClassName = className, Parameters = parameters };

			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<CallMacroDLLRequest, CallMacroDLLResponse>(s, "CallMacroDLL", request, context);
				if (response != null)
				{
					result = response.GetChild<NamedParameters>("Parameters");
					cancelTmp = response.GetValue<bool>("Cancel");
					cancelMessageTmp = response.GetValue<string>("CancelMessage");
				}
			}, context);

			// The copies are written back only after Execute returns, so if Execute throws, the
			// caller's ref arguments keep their original values.
			cancel = cancelTmp;
			cancelMessage = cancelMessageTmp;
			return result;
		}

		/// <summary>
		/// Uses the same copy-and-write-back pattern as CallMacroDLL, but sends a CallDataReference
		/// operation.
		/// </summary>
		public NamedParameters CallDataReference(string dllName, string className, NamedParameters parameters, ApplicationContext context, ref bool cancel, ref string cancelMessage)
		{
			NamedParameters result = null;
			bool cancelTmp = cancel;
			string cancelMessageTmp = cancelMessage;

			var request = new CallDataReferenceRequest { ApplicationId = context.ApplicationId, DLLName = dllName, ClassName = className, Parameters = parameters };

			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<CallDataReferenceRequest, CallDataReferenceResponse>(s, "CallDataReference", request, context);
				if (response != null)
				{
					result = response.GetChild<NamedParameters>("Parameters");
					cancelTmp = response.GetValue<bool>("Cancel");
					cancelMessageTmp = response.GetValue<string>("CancelMessage");
				}
			}, context);

			cancel = cancelTmp;
			cancelMessage = cancelMessageTmp;
			return result;
		}


		/// <summary>
		/// Unlike the two methods above, cancel and cancelMessage are out parameters, so a null
		/// response leaves them as false and null rather than keeping any earlier values.
		/// </summary>
		public FunctionSet CallDynamicMenu(
			ApplicationContext context,
			string dllName,
			string className,
			NamedParameters parameters,
			out bool cancel,
			out string cancelMessage)
		{
			FunctionSet result = null;
			bool cancelTmp = false;
			string cancelMessageTmp = null;

			var request = new CallDynamicMenuRequest { ApplicationId = context.ApplicationId, DLLName = dllName, ClassName = className, Parameters = parameters };

			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<CallDynamicMenuRequest, CallDynamicMenuResponse>(s, "CallDynamicMenu", request, context);
				if (response != null)
				{
					// The menu is read from the response child named "Parameters" as a
					// FunctionSet, so a response without that child yields whatever GetChild
					// returns for it.
					result = response.GetChild<FunctionSet>("Parameters");
					cancelTmp = response.GetValue<bool>("Cancel");
					cancelMessageTmp = response.GetValue<string>("CancelMessage");
				}
			}, context);

			cancel = cancelTmp;
			cancelMessage = cancelMessageTmp;
			return result;
		}


		public DataServiceExecuteResponse ExecuteDataService(DataServiceExecuteRequest request, ApplicationContext context)
		{
			// The operation name is built from the resource name, for example "Sales.Orders"
			// becomes "Sales_Orders_Execute"; unlike the other operations here, it runs in
			// MasterDataContext.
			var operationName = request.ResourceName.Replace('.', '_') + "_Execute";
			DataServiceExecuteResponse response = null;
			MasterDataContext.Execute(s => response = ServiceAdapter.ExecuteServiceOperation<DataServiceExecuteRequest, DataServiceExecuteResponse>(s, operationName, request, context), context);
			return response;
		}

		public MasterDetailPart GetMasterDetailPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
		{
			// RunSync blocks the calling thread until the async version finishes; the same holds
			// for the other part getters below.
			return TaskHelper.RunSync(() => GetMasterDetailPartAsync(partKey, configId, parameters, context, CancellationToken.None));
		}

		public PivotPart GetPivotPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
		{
			return TaskHelper.RunSync(() => GetPivotPartAsync(partKey, configId, parameters, context, CancellationToken.None));
		}

		public DataSearchPart GetDataSearchPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
		{
			return TaskHelper.RunSync(() => GetDataSearchPartAsync(partKey, configId, parameters, context, CancellationToken.None));
		}

		public DataEditPart GetDataEditPart(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
		{
			return TaskHelper.RunSync(() => GetDataEditPartAsync(partKey, configId, parameters, context, CancellationToken.None));
		}

		public void ResetPreviewConfiguration(ApplicationContext context)
		{
			// The request is a bare DataContainer carrying only the application id, and the
			// service response is discarded.
			var parameter = new DataContainer();
			parameter["ApplicationId"] = context.ApplicationId;;
			MetadataContext.Execute(s => ServiceAdapter.ExecuteServiceOperation<DataContainer, DataContainer>(s, "ResetPreviewConfiguration", parameter, context), context);
		}

		public DataClassExecuteOut DataClassExecute(DataClassExecuteIn parameters, ApplicationContext context)
		{
			// Starting from an empty instance means callers get a non-null object even when the
			// service returns no response; the three DataClass methods below follow the same
			// pattern.
			var result = new DataClassExecuteOut();
			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<DataClassExecuteIn, DataContainer>(s, "DataClassExecute", parameters, context);
				if (response != null)
				{
					// Each output field is copied from the response container by name, with
					// AccountType read as an int and the rest as strings.
					result = new DataClassExecuteOut
					{
						ReturnValue = response.GetValue<string>("ReturnValue"),
						ReturnValue2 = response.GetValue<string>("ReturnValue2"),
						Matchcode = response.GetValue<string>("Matchcode"),
						Matchcode2 = response.GetValue<string>("Matchcode2"),
						ErrorMessage = response.GetValue<string>("ErrorMessage"),
						DataClassFullname = response.GetValue<string>("DataClassFullname"),
						DataClassTitle = response.GetValue<string>("DataClassTitle"),
						AccountType = response.GetValue<int>("AccountType"),
						LocatorValue = response.GetValue<string>("LocatorValue"),
						LocatorSign = response.GetValue<string>("LocatorSign")
					};
				}
			}, context);
			return result;
		}

		public DataClassAutoCompleteOut DataClassAutoComplete(DataClassAutoCompleteIn parameters, ApplicationContext context)
		{
			var result = new DataClassAutoCompleteOut();
			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<DataClassAutoCompleteIn, DataContainer>(s, "DataClassAutoComplete", parameters, context);
				if (response != null)
				{
					// Suggestions and CompleteResult are read as child objects rather than plain
					// values.
					result = new DataClassAutoCompleteOut
					{
						ReturnValue = response.GetValue<string>("ReturnValue"),
						ReturnValue2 = response.GetValue<string>("ReturnValue2"),
						Suggestions = response.GetChild<DataClassAutoCompleteEntryList>("Suggestions"),
						CompleteResult = response.GetChild<DataClassAutoCompleteEntry>("CompleteResult")
					};
				}
			}, context);

			return result;
		}

		public DataClassFormatMultiKontoOut DataClassFormatMultiKonto(DataClassFormatMultiKontoIn parameters, ApplicationContext context)
		{
			var result = new DataClassFormatMultiKontoOut();
			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<DataClassFormatMultiKontoIn, DataContainer>(s, "DataClassFormatMultiKonto", parameters, context);
				if (response != null)
				{
					result = new DataClassFormatMultiKontoOut
					{
						IstKontoFuehrend = response.GetValue<bool>("IstKontoFuehrend")
					};
				}
			}, context);

			return result;
		}

		public DataClassDeleteFromCacheOut DataClassDeleteFromCache(DataClassDeleteFromCacheIn parameters, ApplicationContext context)
		{
			var result = new DataClassDeleteFromCacheOut();
			MetadataContext.Execute(s =>
			{
				var response = ServiceAdapter.ExecuteServiceOperation<DataClassDeleteFromCacheIn, DataContainer>(s, "DataClassDeleteFromCache", parameters, context);
				if (response != null)
				{
					result = new DataClassDeleteFromCacheOut
					{
						ErrorMessage = response.GetValue<string>("ErrorMessage"),
					};
				}
			}, context);

			return result;
		}

		public PrintAndExportSettings LoadExportSettings(string key, ApplicationContext context)
		{
			// Settings are read from the resource store under "ControlCenterMetadata" and
			// "PrintAndExportSettings" with the given key; null is returned if Execute does not
			// assign a result.
			PrintAndExportSettings result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetItem<PrintAndExportSettings>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "PrintAndExportSettings", key, null, context), context), context);
			return result;
		}

		public bool SaveExportSettings(string key, PrintAndExportSettings settings, ApplicationContext context)
		{
			// An empty key is rejected with ArgumentNullException as well as a null one.
			if (string.IsNullOrEmpty(key)) {
				throw new ArgumentNullException(nameof(key));
			}

			if (settings == null) {
				throw new ArgumentNullException(nameof(settings));
			}

			// Unchanged settings count as saved and cause no service call.
			if (!settings.HasChanges) {
				return true;
			}

			var retVal = false;

			// The application id is stamped onto the settings object itself before it is sent, so
			// the caller's instance is changed.
			settings.ApplicationId = context.ApplicationId;

			MetadataContext.Execute(s =>
			{
				ServiceAdapter.PutItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "PrintAndExportSettings", key, null, context), settings, context);
				// HasChanges is cleared and retVal set only after PutItem returns inside the
				// lambda, so if PutItem never completes, the settings keep their change flag and
				// the method does not return true.
				settings.HasChanges = false;
				retVal = true;
			}, context);

			return retVal;
		}

		public DataContainer GetPermissions(string permissionName, string optionName, ApplicationContext context)
		{
			// The cache key joins both names, for example "Orders" and "Edit" give
			// "Orders|||Edit"; the context is not part of the key.
			var permissionKey = String.Join("|||", new[] { permissionName, optionName });

			if (_permissions.ContainsKey(permissionKey)) {
				return _permissions[permissionKey];
			}

			// If the service returns null, this empty container is returned and cached, so later
			// calls with the same names get it without asking the service again.
			var result = new DataContainer();
			var parameter = new DataContainer();
			parameter["PermissionName"] = permissionName;
			parameter["OptionName"] = optionName;
			MetadataContext.Execute(s =>
			{
				var responseContainer = ServiceAdapter.ExecuteServiceOperation<DataContainer, DataContainer>(s, "GetPermissions", parameter, context);
				if (responseContainer != null) {
					result = responseContainer;
				}
			}, context);

			_permissions.Add(permissionKey, result);
			return result;
		}

		public ControlCenterSettings LoadControlCenterSettings(string key, ApplicationContext context)
		{
			return TaskHelper.RunSync(() => LoadControlCenterSettingsAsync(key, context, CancellationToken.None));
		}

		public HostSettings LoadHostSettings(string key, ApplicationContext context)
		{
			// Reads host settings from the same resource store as the export settings, under the
			// "HostSettings" type.
			HostSettings result = null;
			MetadataContext.Execute(s => result = ServiceAdapter.GetItem<HostSettings>(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "HostSettings", key, null, context), context), context);
			return result;
		}

		public bool SaveHostSettings(string key, HostSettings settings, ApplicationContext context)
		{
			// Follows the same validation, change check and save steps as SaveExportSettings,
			// under the "HostSettings" resource type.
			if (string.IsNullOrEmpty(key)) {
				throw new ArgumentNullException(nameof(key));
			}

			if (settings == null) {
				throw new ArgumentNullException(nameof(settings));
			}

			if (!settings.HasChanges) {
				return true;
			}

			var retVal = false;

			settings.ApplicationId = context.ApplicationId;

			MetadataContext.Execute(s =>
			{
				ServiceAdapter.PutItem(s, new ResourceStoreItemIdentifier("ControlCenterMetadata", "HostSettings", key, null, context), settings, context);
				settings.HasChanges = false;
				retVal = true;
			}, context);

			return retVal;
		}

		public DataQueryResult GetDataFromPart(string partKey, string dataSourceKey, [NotNull] AppConfigRequest requestParams, bool doAsync, ApplicationContext context)
		{
			if (requestParams == null) { throw new ArgumentNullException(nameof(requestParams)); }

			var timer = HighResolutionTimer.Now();

			// The context is replaced by one prepared for the part, and its CorrelationId is the
			// one used in the timing log below.
			context = PrepareContext(context, partKey);

			// The timeout lives on the shared service configuration, so while it is raised it also
			// applies to any other call made through the same service.
			var timeout = DataContext.Service.Service.Configuration.Timeout;
			if (requestParams.UseExtendedTimeout) {
				DataContext.Service.Service.Configuration.Timeout = 86400000;
			}

			DataQueryResult result = null;
			try {
				DataContext.Execute(s => result = ServiceAdapter.ExecuteServiceOperation<AppConfigRequest, DataQueryResult>(s, "GetDataFromPart", requestParams, context), context);

				// Logs the time elapsed since the timer started, with part, data source and fetch
				// factor; because it follows Execute inside the try, it runs only when Execute
				// does not throw.
				TraceLog.Logger.LogTime("SDataClientAdapter_GetDataFromPart", timer, $"Part='{partKey}' DataSource='{dataSourceKey}' FetchFactor='{requestParams.FetchFactor}'", context.CorrelationId);
			} finally {
				// The saved timeout is restored once Execute and the logging have finished, whether or not they throw.
				if (requestParams.UseExtendedTimeout) {
					DataContext.Service.Service.Configuration.Timeout = timeout;
				}
			}

			return result;
		}

		public RowSet GetDataFromDataReference(string dataReferenceKey, ApplicationContext context, IExpression expression)
		{
			// Blocks on the async version, passing the expression through unchanged.
			return TaskHelper.RunSync(() => GetDataFromDataReferenceAsync(dataReferenceKey, context, expression, CancellationToken.None));
		}
	}
}
