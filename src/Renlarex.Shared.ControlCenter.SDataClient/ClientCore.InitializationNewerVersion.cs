/*
 * Brings the client core into a usable state for an application context and keeps it there.
 * InitializeAsync lets one caller at a time through the semaphore and skips the work when the core
 * is already initialized for an unchanged context. Otherwise it stores the context and starts
 * loading the resource store cache. While that runs, four adapter requests fill in user and
 * enhancement data. It then publishes the cache, subscribes to schema changes and marks the core
 * initialized. The rest of the file covers a warmup round trip to the report service, sequential
 * per-context initialization, revision lookup and a synchronous message list fetch.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Linq;
using System.Net.Http;
using System.Threading;
using System.Threading.Tasks;
using Renlarex.Adapter.SDataClient;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Find;
using Renlarex.Core.Logging;
using Renlarex.Core.Models.DevTools.DevLog;
using Renlarex.Core.Settings;
using Renlarex.Core.Settings.Extensions;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Configuration;
using Renlarex.Shared.BlobStorage;
using Renlarex.Shared.BlobStorage.Entities;
using Renlarex.Shared.BlobStorage.Manager;
using Renlarex.Shared.BlobStorage.Store;
using Renlarex.Shared.BlobStorage.Store.OfficeLine;
using Renlarex.Shared.BlobStorage.Store.OfficeLine.Wrappers;
using Renlarex.Shared.ControlCenter.Config;
using Renlarex.Shared.CrossCutting;
using Renlarex.Shared.CrossCutting.Logging;
using Renlarex.Shared.Logic;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.RealTimeData.Common.ExceptionTranslation;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Common.Sys;
using Renlarex.Shared.SData.MQueueManager;
using Renlarex.Shared.ServiceModel.ServiceHosting;
using Renlarex.Shared.Web;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
	public partial class ClientCore : IRealTimeDataCore
	{
		// It is not possible to cancel the first Initialize. This semaphore prevents canceling.
		// There is no real async mutex available
		// http://stackoverflow.com/questions/8337762/c-sharp-asynchronous-wait-for-signal
		private readonly SemaphoreSlim _lockSemaphore = new SemaphoreSlim(1);
		/// <summary>
		/// Static, so all instances share one cache; it is replaced on each initialization that
		/// does not return early.
		/// </summary>
		public static ResourceStore Cache { get; private set; }

		// https://stackoverflow.com/questions/157882/what-is-the-difference-between-task-state-and-task-asyncstate
		[SuppressMessage("Reliability", "CA2008:Do not create tasks without passing a TaskScheduler", Justification = "No need here")]
		public async Task InitializeAsync(ApplicationContext context)
		{
			// Checked before taking the semaphore, so invalid input never holds the lock.
			if (context == null)
			{
				throw new ArgumentNullException("context");
			}
			// Zero tells the finally block that no start time was taken, so no timing is logged.
			long initializationStartTime = 0;
			// Awaited outside the try so that Release in finally runs only after the semaphore was
			// actually acquired.
			await _lockSemaphore.WaitAsync().ConfigureAwait(false);
			try
			{
				initializationStartTime = HighResolutionTimer.Now();
				// Returning early still passes through finally, which releases the semaphore and
				// logs the time.
				if (IsInitialized && !IsContextChanged(context))
				{
					return;
				}
				// Assigned before the parallel actions, because they write their results into
				// _context.
				_context = context;
				// Permissions gathered under a previous context are dropped.
				_permissions.Clear();
				// Not awaited; initialization goes on and any failure is only logged under this
				// label.
				Task.Run(() => BlobStorageManager.InitBlobStorage()).VoidAwaitLogError("Init BlobStorage");

				// Started before the adapter requests are awaited so that the cache load overlaps
				// them.
				var loadCacheTask = ResourceStoreAdapter.LoadAsync(context);

				// Execute the requests in parallel
				Func<Task>[] actions = new Func<Task>[]
				{
					async () => { _context.UserName = await UserAdapter.GetOwnerAsync(context).ConfigureAwait(false); },
					async () => { _context.UserConfigurations = await GlobalAdapter.GetUserConfigurationsAsync(context).ConfigureAwait(false); },
					async () => { _context.LocalEnhancements = await GlobalAdapter.GetLocalEnhancementsAsync(context).ConfigureAwait(false); },
					async () => { _context.WebEnhancements = (await GlobalAdapter.GetWebEnhancementsAsync(context).ConfigureAwait(false)).ToArray(); }
				};

				// Runs the four requests with the configured parallel limit; each lambda writes a
				// different property of _context.
				await TaskHelper.ForEachAsync(actions, t => t(), LocalConfigSettings.MaxSyncAppServerRequestsParallel).ConfigureAwait(false);
				ResourceStore loadCacheResult = await loadCacheTask.ConfigureAwait(false);
				// Published only after the load completes, so a failed load leaves the previous
				// Cache in place.
				Cache = loadCacheResult;

				// Subscriptions happen only after every load above has succeeded.
				_metadataContext.SchemaChangedEvent += OnSchemaChangedEvent;
				_dataContext.SchemaChangedEvent += OnSchemaChangedEvent;
				_referencesContext.SchemaChangedEvent += OnSchemaChangedEvent;
				_masterDataContext.SchemaChangedEvent += OnSchemaChangedEvent;
				InitConfigurationPoint();
				// Set last, so an exception anywhere above leaves the core uninitialized and the
				// next call retries in full.
				IsInitialized = true;
			}
			finally
			{
				_lockSemaphore.Release();
				if (initializationStartTime != 0)
				{
					TraceLog.Logger.LogTime("SDataCoreInitialize", initializationStartTime, "total time", "SDATA-CLIENT-CORE-INITIALIZE");
				}
			}
		}

		/// <summary>
		/// Does not take the semaphore. It sends a "Connect" report request and then deletes its
		/// tracking entry, and logs the elapsed time even on failure.
		/// </summary>
		public async Task WarmupAsync(ApplicationContext context)
		{
			long warmupStartTime = HighResolutionTimer.Now();
			try
			{
				// New IDs per warmup; the same trackingId is embedded in the delete URI, e.g.
				// "{BaseUri}/$service/ExecuteReport('<trackingId>')".
				string correlationId = Guid.NewGuid().ToString();
				string trackingId = Guid.NewGuid().ToString();
				await DataContext.ExecuteAsyncReqAsync(
				async s =>
				{
					ReportServiceRequest reportServiceRequest = new ReportServiceRequest() { Key = "Connect" };
					await ServiceAdapter.ExecuteAsyncServiceOperationAsync<ReportServiceRequest, ReportServiceResponse>(s, "ExecuteReport", reportServiceRequest, context.GetCustomHeaders(), context.Languages, correlationId, trackingId, MediaType.Json).ConfigureAwait(false);
					await ServiceAdapter.DeleteTrackingAsync<ReportServiceResponse>(s, "ExecuteReport", correlationId, $"{s.BaseUri}/$service/ExecuteReport('{trackingId}')", context.GetCustomHeaders(), new[] { MediaType.JsonVerbose }).ConfigureAwait(false);
				}, 
				context).ConfigureAwait(false);
			}
			finally
			{
				TraceLog.Logger.LogTime("SDataClientCore Warmup", warmupStartTime, "InitReporting");
			}
		}

		/// <summary>
		/// Awaits the contexts one after another in the order metadata, data, references, master
		/// data; each ign flag skips one of them.
		/// </summary>
		private static Task InitializeAllContextsAsync(ApplicationContext context, ClientContext metadataContext, ClientContext dataContext, ClientContext referencesContext, ClientContext masterDataContext, bool ignMetadata = false, bool ignData = false, bool ignReferences = false, bool ignMasterData = false)
		{
			Func<Task> initializeContexts = async () =>
			{
				if (!ignMetadata)
				{
					await metadataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
				}
				if (!ignData)
				{
					await dataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
				}
				if (!ignReferences)
				{
					await referencesContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
				}
				if (!ignMasterData)
				{
					await masterDataContext.InitializeIfRequiredAsync(context).ConfigureAwait(false);
				}
			};
			// Invoking the lambda starts the sequence at once; the caller receives its task.
			return initializeContexts();
		}

		public async Task<IEnviromentRevision> GetEnviromentRevisionAsync()
		{
			SDataContract sdataContract = await MetadataContext.GetServiceAsync().ConfigureAwait(false);
			IEnviromentRevision revision = GetEnviromentRevision(sdataContract);
			return revision;
		}

		/// <summary>
		/// Same as the parameterless overload, but passes the context to the service lookup.
		/// </summary>
		public async Task<IEnviromentRevision> GetEnviromentRevisionAsync(ApplicationContext context)
		{
			SDataContract sdataContract = await MetadataContext.GetServiceAsync(context).ConfigureAwait(false);
			IEnviromentRevision revision = GetEnviromentRevision(sdataContract);
			return revision;
		}

		[SuppressMessage("Microsoft.Reliability", "CA2000:Dispose objects before losing scope", Justification = "Exclude for now.")]
		private Messages GetMessages(ApplicationContext context)
		{
			ResourceStoreItemIdentifier resourceStoreItemIdentifier = ResourceStoreIdentifiers.MessagesIdentifier.Value;

			Messages result = null;
			// The result is assigned inside the callback and returned once ExecuteSReq returns; it
			// stays null unless the callback sets it.
			DataContext.ExecuteSReq(s => result = ServiceAdapter.GetList<Messages>(s, resourceStoreItemIdentifier, context), context);
			return result;
		}
	}
}
