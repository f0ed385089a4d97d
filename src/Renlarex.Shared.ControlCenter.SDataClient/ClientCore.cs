using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Threading.Tasks;

using JetBrains.Annotations;

using Renlarex.Core.Data;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Expressions;
using Renlarex.Core.Logging;
using Renlarex.Core.ServerEnvironment;
using Renlarex.Core.Tools;
using Renlarex.Licensing;
using Renlarex.Settings.OfficeLine;
using Renlarex.Shared.BlobStorage;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Schema;


namespace Renlarex.Shared.ControlCenter.SDataClient
{
    /// <summary>
    /// Provides an implementation of the <see cref="IRealTimeDataCore"/> interface for SData.
    /// </summary>
    public partial class ClientCore : IRealTimeDataCore
    {
        #region Fields

        private readonly Dictionary<string, DataContainer> _permissions;
        private readonly SemaphoreSlim _lockSemaphore = new SemaphoreSlim(1);

        private ApplicationContext _context;
        private ClientContext _metadataContext;
        private ClientContext _dataContext;
        private ClientContext _referencesContext;
        private ClientContext _masterDataContext;

        #endregion


        static internal ResourceStore Cache { get; private set; }

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="ClientCore"/> class.
        /// </summary>
        public ClientCore()
        {
            IsInitialized = false;
            _permissions = new Dictionary<string, DataContainer>();
        }

        #endregion

        /// <summary>
        /// Finalizes an instance of the <see cref="ClientCore"/> class.
        /// </summary>
        ~ClientCore()
        {
            Release();
        }


        #region Properties

        private ClientContext MetadataContext
        {
            get
            {
                var result = _metadataContext;
                if (result is null)
                    throw new InvalidOperationException("ClientCore MetadataContext is null.");
                return result;
            }
        }

        private ClientContext DataContext
        {
            get
            {
                var result = _dataContext;
                if (result is null)
                    throw new InvalidOperationException("ClientCore DataContext is null.");
                return result;
            }
        }

        private ClientContext ReferencesContext
        {
            get
            {
                var result = _referencesContext;
                if (result is null)
                    throw new InvalidOperationException("ClientCore ReferencesContext is null.");
                return result;
            }
        }

        private ClientContext MasterDataContext
        {
            get
            {
                var result = _masterDataContext;
                if (result is null)
                    throw new InvalidOperationException("ClientCore MasterDataContext is null.");
                return result;
            }
        }

        #endregion

        #region Interface IRealTimeDataCore

        /// <summary>
        /// Returns a value, which indicates whether the core is initialized or not.
        /// </summary>
        /// <value><c>true</c> if the core is initialized, otherwise <c>false</c>.</value>
        public bool IsInitialized { get; private set; }

        public void Initialize(ApplicationContext context)
        {
            TaskHelper.RunSync(() => InitializeAsync(context));
        }

        /// <summary>
        /// Initializes the client core for enviroment specific settings.
        /// </summary>
        /// <param name="context">Client context for enviroment specific settings.</param>
        public async Task InitializeAsync(ApplicationContext context)
        {
            if (IsInitialized)
                return;

            if (context is null)
                throw new ArgumentNullException("context");

            await _lockSemaphore.WaitAsync().ConfigureAwait(false);
            try
            {
                // Initialization runs at most once at a time. A second caller that passed the
                // early IsInitialized check waits here, then repeats the whole setup, because the
                // flag is not checked again after the semaphore is taken.
                long start = HighResolutionTimer.Now();
                TraceLog.Logger.LogInformation("Begin ControlCenter ClientCore Initialize start");
                _context = context;

                bool blobStorageAccessible = false;
                bool reportingAdapterAvailable = false;

                // blob storage
                Task blobStorageTask = Task.Run(
                    () =>
                    {
                        try
                        {
                            InitBlobStorage(context);
                            blobStorageAccessible = true;
                            TraceLog.Logger.LogInformation(
                                "ControlCenter ClientCore BlobStorage initialized database {0} Mandant {1}",
                                context.DatabaseName,
                                context.MandantId);
                        }
                        catch (Exception ex)
                        {
                            TraceLog.Logger.LogError(ex, "BlobStorage is unavailabel.");
                        }
                    });

                // reporting DocumentCreator
                Task reportingTask = InitReportingAsync(context).LogErrorAndContinue("ControlCenter ClientCore Initialize InitReportingAsync");

                Task metadataTask = Task.Run(() => InitConfigurationPoint());

                // wait for result
                await Task.WhenAll(blobStorageTask, reportingTask, metadataTask).ConfigureAwait(false);

                // pin geladene oder neu erzeugte Schemas bis zum release
                ClientContext metadataContext = await ClientContext.CreateClientContextAsync("ControlCenterMetadata", context, _syncQueue, _asyncQueue).ConfigureAwait(false);
                _metadataContext = metadataContext;

                ClientContext dataContext = await ClientContext.CreateClientContextAsync("ControlCenterData", context, _syncQueue, _asyncQueue).ConfigureAwait(false);
                _dataContext = dataContext;

                ClientContext referencesContext = await ClientContext.CreateClientContextAsync("DataReferences", context, _syncQueue, _asyncQueue).ConfigureAwait(false);
                _referencesContext = referencesContext;

                ClientContext masterDataContext = await ClientContext.CreateClientContextAsync("MasterData", context, _syncQueue, _asyncQueue).ConfigureAwait(false);
                _masterDataContext = masterDataContext;

                // Handlers are attached only after all four fields are assigned. Reinitialize
                // reads all four through the throwing property getters, so attaching a handler
                // earlier could throw InvalidOperationException on a schema change.
                metadataContext.SchemaChangedEvent += OnSchemaChangedEvent;
                dataContext.SchemaChangedEvent += OnSchemaChangedEvent;
                referencesContext.SchemaChangedEvent += OnSchemaChangedEvent;
                masterDataContext.SchemaChangedEvent += OnSchemaChangedEvent;

                // Cache is static and shared by every ClientCore instance. Reinitializing any
                // instance clears the cache entries of the previous store before a new store
                // replaces it.
                if (ClientCore.Cache != null)
                    ClientCore.Cache.Clear();

                ClientCore.Cache = await ResourceStoreAdapter.LoadAsync(context).ConfigureAwait(false);

                TraceLog.Logger.LogInformation("End ControlCenter ClientCore Initialize start in ms {0}", HighResolutionTimer.Now() - start);

                // The flag is set last, so Reinitialize, which returns early while the flag is
                // false, never sees half-built contexts.
                IsInitialized = true;
            }
            finally
            {
                _lockSemaphore.Release();
            }
        }

        /// <summary>
        /// Any failure here is logged and swallowed. If no ConfigurationAccess is available,
        /// ListLimitMultiplier is never filled.
        /// </summary>
        private void InitConfigurationPoint()
        {
            try
            {
                ConfigurationAccess service = ConfigurationService.ConfigurationAccess as ConfigurationAccess;
                if (service is null)
                    return;

                // When the registry value is missing, the multiplier defaults to 1.
                int listLimitMultiplier = service.LocalMachineRegistry.QueryValueInt32("Advanced", "ListLimitMultiplier", 1);

                ConfigurationPoint.Current.Fill("ListLimitMultiplier", listLimitMultiplier);
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
            }
        }

        /// <summary>
        /// Exceptions are not caught in this method. They reach the catch in InitializeAsync, which
        /// leaves blobStorageAccessible false. The elapsed time is logged in both the success and
        /// the failure case.
        /// </summary>
        private void InitBlobStorage(ApplicationContext context)
        {
            long start = HighResolutionTimer.Now();
            try
            {
                var service = ConfigurationService.ConfigurationAccess as ConfigurationAccess;
                if (service is null) return;

                IServiceRegistryStorage serviceRegistryStorage = new ServiceRegistryStorageRemoteRegistry(
                    service.RemoteRegistryServerName,
                    service.RemoteRegistryDefaultKey);

                IContainer container = StorageProvider.GetBlobStorage(
                        serviceRegistryStorage,
                        context.ServerInfo.Credential.Name,
                        context.ServerInfo.Credential.Password)
                    .GetContainerReference("Data");
                // The existence check on a blob under database/mandant/test only warms up the
                // connection, and its result is ignored. For example, database "DB" and mandant 1
                // give the path "DB/1/test".
                container.CreateIfNotExists();

                string blobPath = string.Join("/", context.DatabaseName, context.MandantId, "test");
                IContainerBaseItem testBlob = container.GetBlobReference(blobPath);
                testBlob.Exists();
            }
            finally
            {
                TraceLog.Logger.LogTime("SDataClientCore Warmup", start, "InitBlobStorage");
            }
        }

        private async Task InitReportingAsync(ApplicationContext context)
        {
            long start = HighResolutionTimer.Now();
            try
            {
                // Light licences skip reporting entirely, and the skipped warmup is still timed in
                // the finally block.
                if (LicensingInformation.IsLightVersion)
                {
                    TraceLog.Logger.LogInformation("Product is Pro Lite so skip reporting.");
                    return;
                }

                using (var documentCreator = new ReportAdapter())
                {
                    TraceLog.Logger.LogInformation("Reporting DocumentCreator start");

                    documentCreator.InitContext(context);

                    // Creating an empty PDF from the "Empty.dotx" template only warms up the
                    // document creator. Only the status is logged.
                    var createPdfResult = await documentCreator.CreatePdf("Empty", "Empty.dotx", String.Empty).ConfigureAwait(false);

                    TraceLog.Logger.LogInformation("Reporting DocumentCreator end result  {0}", createPdfResult.Status);
                }
            }
            finally
            {
                TraceLog.Logger.LogTime("SDataClientCore Warmup", start, "InitReporting");
            }
        }

        /// <summary>
        /// This runs on the thread that raised the schema change. Errors are logged and not
        /// rethrown to the raising context. Schema names that are not listed do nothing.
        /// </summary>
        private void OnSchemaChangedEvent(object sender, SchemaChangedEventArgs e)
        {
            if (e is null || e.NewSchema is null)
                return;

            try
            {
                // The flags name the context to skip. A change in one schema invalidates the other
                // three contexts and leaves the context that raised the event untouched. For
                // example, "ControlCenterData" invalidates the metadata, references and master
                // data contexts.
                switch (e.NewSchema.Name)
                {
                    case "ControlCenterMetadata":
                        Reinitialize(true, false, false, false);
                        break;
                    case "ControlCenterData":
                        Reinitialize(false, true, false, false);
                        break;
                    case "DataReferences":
                        Reinitialize(false, false, true, false);
                        break;
                    case "MasterData":
                        Reinitialize(false, false, false, true);
                        break;
                }
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex);
            }
        }

        private void Reinitialize(bool ignMetadata, bool ignData, bool ignReferences, bool ignMasterData)
        {
            // This is a synchronous wait on the same semaphore used by InitializeAsync and
            // Release. While an initialization is running, this call blocks the event thread.
            _lockSemaphore.Wait();
            try
            {
                if (!IsInitialized)
                    return;

                ApplicationContext context = _context;

                var metadataContext = MetadataContext;
                var dataContext = DataContext;
                var referencesContext = ReferencesContext;
                var masterDataContext = MasterDataContext;

                // invalidate for force a reload after change
                if (!ignMetadata)
                    metadataContext.Invalidate();
                if (!ignData)
                    dataContext.Invalidate();
                if (!ignReferences)
                    referencesContext.Invalidate();
                if (!ignMasterData)
                    masterDataContext.Invalidate();
            }
            finally
            {
                _lockSemaphore.Release();
            }

            // The reload starts after the semaphore has been released, outside the lock, and is
            // not awaited. Errors are only logged, so the caller returns before the schemas are
            // reloaded.
            Task.Run(ReloadSchemasAsync).VoidAwaitLogError("Client Core reinitalize");
        }

        /// <summary>
        /// Releases the from client resources.
        /// </summary>
        public void Release()
        {
            // The finalizer also calls this method. A finalizer thread can therefore block here
            // while another thread holds the semaphore.
            _lockSemaphore.Wait();
            try
            {
                // The flag is cleared first, so a Reinitialize that is waiting on the semaphore
                // returns without using contexts that are being detached.
                IsInitialized = false;

                if (ClientCore.Cache != null)
                {
                    // The static cache is saved before it is cleared. Releasing one instance
                    // empties the cache for every instance.
                    ResourceStoreAdapter.Save(ClientCore.Cache);
                    ClientCore.Cache.Clear();
                }

                if (_metadataContext != null)
                {
                    // The handlers are detached so that a context that is still alive no longer
                    // calls back into this released core.
                    _metadataContext.SchemaChangedEvent -= OnSchemaChangedEvent;
                    _metadataContext = null;
                }

                if (_dataContext != null)
                {
                    _dataContext.SchemaChangedEvent -= OnSchemaChangedEvent;
                    _dataContext = null;
                }

                if (_referencesContext != null)
                {
                    _referencesContext.SchemaChangedEvent -= OnSchemaChangedEvent;
                    _referencesContext = null;
                }

                if (_masterDataContext != null)
                {
                    _masterDataContext.SchemaChangedEvent -= OnSchemaChangedEvent;
                    _masterDataContext = null;
                }
            }
            finally
            {
                _lockSemaphore.Release();
            }
        }

        /// <summary>
        /// Gets the enviroment revision.
        /// </summary>
        /// <returns>
        /// Returns the enviroment revision.
        /// </returns>
        public IEnviromentRevision GetEnviromentRevision()
        {
            return GetEnviromentRevision(MetadataContext.Service);
        }

        public Task<IEnviromentRevision> GetEnviromentRevisionAsync()
        {
            return Task.FromResult(GetEnviromentRevision());
        }

        /// <summary>
        /// Gets the enviroment revision.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>
        /// Returns the enviroment revision.
        /// </returns>
        public IEnviromentRevision GetEnviromentRevision(ApplicationContext context)
        {
            return GetEnviromentRevision(MetadataContext.GetService(context));
        }

        public Task<IEnviromentRevision> GetEnviromentRevisionAsync(ApplicationContext context)
        {
            return Task.FromResult(GetEnviromentRevision(context));
        }

        /// <summary>
        /// Returns null for a null container or when no revision annotation is present. It never
        /// throws.
        /// </summary>
        public IEnviromentRevision TryGetEnviromentRevisionOf(DataContainer dataContainer)
        {
            if (dataContainer is null) return null;
            return dataContainer.GetAnnotation<SchemaEnviromentRevision>();
        }

        /// <summary>
        /// A null container is passed back as null, but a null contract always throws.
        /// </summary>
        private T AddEnviromentRevisionAnnotation<T>([CanBeNull] T dataContainer, [NotNull] SDataContract contract) where T : DataContainer
        {
            if (contract is null) throw new ArgumentNullException("contract");

            dataContainer?.SetAnnotation<IEnviromentRevision>(GetEnviromentRevision(contract));
            return dataContainer;
        }

        private IEnviromentRevision GetEnviromentRevision([NotNull] SDataContract metadataContract)
        {
            if (metadataContract is null) throw new ArgumentNullException("metadataContract");

            return GetEnviromentRevision(metadataContract.ContractDefinition);
        }
        private IEnviromentRevision GetEnviromentRevision([NotNull] ContractDefinition metadataContract)
        {
            if (metadataContract is null) throw new ArgumentNullException("metadataContract");

            // The revision is only the contract definition's version.
            return new SchemaEnviromentRevision(metadataContract.Version);
        }

        #region Messages

        /// <summary>
        /// Gets the messages.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <param name="expression">The expression for selecting and sorting messages.</param>
        /// <returns>Returns <see cref="Messages"/> possibly empty.</returns>
        public Messages GetMessages(ApplicationContext context, IExpression expression)
        {
            Messages result = null;

            ResourceStoreItemIdentifier resourceStoreItemIdentifier = new ResourceStoreItemIdentifier
                                                                      (ClientContext.SchemaName.ControlCenterMetadata,
                                                                          "Message",
                                                                          null,
                                                                          expression,
                                                                          context);

            // The messages are restored through ResourceStoreAdapter with the identifier's
            // expression. Execute's own return value is discarded, and the result is captured
            // through the closure, so it stays null if the lambda never runs.
            MetadataContext.Execute<Messages>(
                s => result = ServiceAdapter.GetList<Messages>(s, resourceStoreItemIdentifier, context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the message.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <param name="key">The message key.</param>
        /// <returns>Returns <see cref="Message"/>.</returns>
        public Message GetMessage(ApplicationContext context, string key)
        {
            Message result = null;

            MetadataContext.Execute<Message>(
                s => result = ServiceAdapter.GetItem<Message>(s, ClientContext.SchemaName.ControlCenterMetadata, "Message", key, context),
                context);

            return result;
        }

        #endregion

        #region Menuitems

        /// <summary>
        /// Gets the defined menu items.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>
        /// Returns the <see cref="MenuDefinitionItems"/>, possibly empty.
        /// </returns>
        public MenuDefinitionItems GetMenuItems(ApplicationContext context, IExpression expression)
        {
            MenuDefinitionItems result = null;
            var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier(
                ClientContext.SchemaName.ControlCenterMetadata,
                "MenuDefinitionItem",
                null,
                expression,
                context);

            MetadataContext.Execute<MenuDefinitionItems>(
                s => result = ServiceAdapter.GetList<MenuDefinitionItems>(s, resourceStoreItemIdentifier, context),
                context);

            return result;
        }

        #endregion

        #region Resource groups

        /// <summary>
        /// Gets the resource of type part groups.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a collection of resource type <see cref="Group"/> of "Part"</returns>
        public Groups GetPartGroups(ApplicationContext context)
        {
            Groups result = null;

            // An empty key selects the whole group collection of the resource, not a single group.
            MetadataContext.Execute<Groups>(
                s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier(ClientContext.SchemaName.ControlCenterMetadata, "PartGroup", "", null, context), context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the resource of type report groups.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a collection of resource type <see cref="Group"/> of "Report"</returns>
        public Groups GetReportGroups(ApplicationContext context)
        {
            Groups result = null;

            MetadataContext.Execute<Groups>(
                s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier(ClientContext.SchemaName.ControlCenterMetadata, "ReportGroup", "", null, context), context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the resource of type link groups.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a collection of resource type <see cref="Group"/> of "Link"</returns>
        public Groups GetLinkGroups(ApplicationContext context)
        {
            Groups result = null;

            MetadataContext.Execute<Groups>(
                s => result = ServiceAdapter.GetList<Groups>(s, new ResourceStoreItemIdentifier(ClientContext.SchemaName.ControlCenterMetadata, "LinkGroup", "", null, context), context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the resource of type group.
        /// </summary>
        /// <param name="groupKey">The group key.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Group"/>.</returns>
        public Group GetPartGroup(string groupKey, ApplicationContext context)
        {
            Group result = null;

            MetadataContext.Execute<Group>(
                s => result = ServiceAdapter.GetItem<Group>(s, ClientContext.SchemaName.ControlCenterMetadata, "PartGroup", groupKey, context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the selection part of a master detail or report part.
        /// </summary>
        /// <param name="parentType">The part type.</param>
        /// <param name="parentKey">The part key.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="SelectionPart"/>.</returns>
        public SelectionPart GetSelectionPart(
            Enumerations.PartType parentType, string parentKey, string configId, ApplicationContext context)
        {
            // Only master detail and report parts carry a selection part. Other types log a
            // warning and return null, as does a part that cannot be found or is of a different
            // class.
            switch (parentType)
            {
                case Enumerations.PartType.MasterDetail:
                    {
                        var md = GetPart(parentKey, parentType, configId, context) as MasterDetailPart;
                        if (md is not null)
                        {
                            return md.SelectionPart;
                        }
                        break;
                    }
                case Enumerations.PartType.Report:
                    {
                        var rp = GetPart(parentKey, parentType, configId, context) as ReportPart;
                        if (rp is not null)
                        {
                            return rp.SelectionPart;
                        }
                        break;
                    }
                default:
                    TraceLog.Logger.LogWarning("Parts vom Typ {0} können keine Selectionselemente referenzieren", parentType);
                    break;
            }
            return null;
        }

        #endregion

        #region Single part

        public Part CreatePart(Part part, ApplicationContext context)
        {
            // A null part yields null instead of an exception, unlike SavePart, which throws.
            if (part is null)
                return null;

            // The same instance key is built from the part key and configuration id by CreatePart,
            // GetPart, SavePart and DeletePart, so all of them address the same stored instance.
            string key = CreatePartInstanceKey(part.KeyValue, part.ConfigurationId);
            string resourceName = GetResourceNameByPartType((Enumerations.PartType)part.Type);

            Part result = null;
            MetadataContext.Execute<Part>(
                s => result = ServiceAdapter.CreateResource(s, ClientContext.SchemaName.ControlCenterMetadata, resourceName, key, part, context),
                context);

            return result;
        }

        /// <summary>
        /// Gets the part.
        /// </summary>
        /// <param name="partKey">Part key.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Part"/>.</returns>
        public Part GetPart(string partKey, string configId, ApplicationContext context)
        {
            return TaskHelper.RunSync(() => GetPartAsync(partKey, configId, context, CancellationToken.None));
        }

        public async Task<Part> GetPartAsync(string partKey, string configId, ApplicationContext context, CancellationToken cancellationToken)
        {
            string key = CreatePartInstanceKey(partKey, configId);
            // Without a part type, all part resource catalogs are queried under the same key. The
            // same list is repeated in GetPartWithChildrenAsync, and the two lists must stay in
            // step.
            string[] resourceNames = {
                "MasterDetailPart",
                "ReportPart",
                "OverviewPart",
                "SelectionPart",
                "ContactMixPart"
            };

            Part result = await MetadataContext
                          .ExecuteAsync(
                              s =>
                              {
                                  Part part = ServiceAdapter.GetItem<Part>(s, ClientContext.SchemaName.ControlCenterMetadata, resourceNames, key, context);
                                  return Task.FromResult(part);
                              },
                              context,
                              cancellationToken)
                          .ConfigureAwait(false);
            return result;
        }


        /// <summary>
        /// Gets the part.
        /// </summary>
        /// <param name="partKey">Part key.</param>
        /// <param name="partType">Part type.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Part"/>.</returns>
        public Part GetPart(
            string partKey, Enumerations.PartType partType, string configId, ApplicationContext context)
        {
            return TaskHelper.RunSync(() => GetPartAsync(partKey, partType, configId, context, CancellationToken.None));
        }

#if DUPLICATE_OF_CLIENTCORE_PARTS_AND_DATA_SERVICES
        // The same member stands in ClientCore.PartsAndDataServices.cs in its current form (ResourceStoreItemIdentifier
        // requests, part loaders); that copy is built. This one uses the older resource-set API.
        /// <summary>
        /// Gets the part asynchronously.
        /// </summary>
        /// <param name="partKey">Part key.</param>
        /// <param name="partType">Part type.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <param name="cancellationToken">The cancellation token for controlling the task.</param>
        /// <returns>
        /// Returns a <see cref="Task"/> containing the result of type <see cref="Part"/>.
        /// </returns>
        public async Task<Part> GetPartAsync(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context, CancellationToken cancellationToken)
        {
            string key = CreatePartInstanceKey(partKey, configId);

            Part result = await MetadataContext.ExecuteAsync(
                              s =>
                              {
                                  var part = ServiceAdapter.GetItem<Part>(s, ClientContext.SchemaName.ControlCenterMetadata, GetResourceNameByPartType(partType), key, context);
                                  return Task.FromResult(part);
                              },
                              context, cancellationToken).ConfigureAwait(false);

            return result;
        }


#endif

        /// <summary>
        /// Gets the part with children.
        /// </summary>
        /// <param name="partKey">Part key.</param>
        /// <param name="configId">Configuration Id.</param>
        /// <param name="parameters">External Parameters.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Part"/> with children</returns>
        public Part GetPartWithChildren(string partKey, string configId, NamedParameters parameters, ApplicationContext context)
        {
            return TaskHelper.RunSync(() => GetPartWithChildrenAsync(partKey, configId, parameters, context, CancellationToken.None));
        }

#if DUPLICATE_OF_CLIENTCORE_PARTS_AND_DATA_SERVICES
        // The same member stands in ClientCore.PartsAndDataServices.cs in its current form (ResourceStoreItemIdentifier
        // requests, part loaders); that copy is built. This one uses the older resource-set API.
        public async Task<Part> GetPartWithChildrenAsync(string partKey, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken)
        {
            var key = CreatePartInstanceKey(partKey, configId);

            var result = await MetadataContext
                         .ExecuteAsync(
                            async s =>
                            {
                                var part = await ServiceAdapter.GetItemAsync(
                                               s,
                                               ClientContext.SchemaName.ControlCenterMetadata,
                                               new[] { "MasterDetailPart", "ReportPart", "OverviewPart", "SelectionPart", "ContactMixPart" },
                                               key,
                                               parameters,
                                               context,
                                               cancellationToken).ConfigureAwait(false);
                                ((SDataResourceSet)part).Resolve(s);
                                // Each child receives the operation wrapper of this session, so
                                // later operations on a child go through the same service.
                                foreach (var child in ((SDataResourceSet)part))
                                {
                                    ((DataContainer)child).SetAnnotation<IServiceOperationWrapper>(s.Wrapper);
                                }
                                return part;
                            },
                            context, cancellationToken)
                         .ConfigureAwait(false);
            return result;
        }

#endif

        /// <summary>
        /// Gets the part with children.
        /// </summary>
        /// <param name="partKey">Part key.</param>
        /// <param name="partType">Part type.</param>
        /// <param name="configId">Configuration Id.</param>
        /// <param name="parameters">External Parameters.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Part"/> with children</returns>
        public Part GetPartWithChildren(
            string partKey, Enumerations.PartType partType, string configId, NamedParameters parameters, ApplicationContext context)
        {
            return TaskHelper.RunSync(() => GetPartWithChildrenAsync(partKey, partType, configId, parameters, context, CancellationToken.None));
        }

#if DUPLICATE_OF_CLIENTCORE_PARTS_AND_DATA_SERVICES
        // The same member stands in ClientCore.PartsAndDataServices.cs in its current form (ResourceStoreItemIdentifier
        // requests, part loaders); that copy is built. This one uses the older resource-set API.
        /// <summary>
        /// Gets the part with children asynchronously.
        /// </summary>
        /// <param name="partKey">The part key.</param>
        /// <param name="partType">The part type.</param>
        /// <param name="configId">The configuration id.</param>
        /// <param name="parameters">External Parameters.</param>
        /// <param name="context">The client context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        /// <returns>
        /// Returns a <see cref="Task"/> containing the result of type <see cref="Part"/>
        /// </returns>
        public async Task<Part> GetPartWithChildrenAsync(string partKey, Enumerations.PartType partType, string configId, NamedParameters parameters, ApplicationContext context, CancellationToken cancellationToken)
        {
            var key = CreatePartInstanceKey(partKey, configId);

            var result = await MetadataContext.ExecuteAsync(
                async s =>
                {
                    var part = await ServiceAdapter.GetItemAsync(s, ClientContext.SchemaName.ControlCenterMetadata, GetResourceNameByPartType(partType), key, parameters, context, cancellationToken)
                                                   .ConfigureAwait(false);
                    ((SDataResourceSet)part).Resolve(s);
                    foreach (var child in ((SDataResourceSet)part))
                    {
                        ((DataContainer)child).SetAnnotation<IServiceOperationWrapper>(s.Wrapper);
                    }
                    return part;
                },
                context,
                cancellationToken).ConfigureAwait(false);

            return result;
        }

#endif

        #endregion

        #region Multiple parts

        /// <summary>
        /// Gets the parts.
        /// </summary>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="IEnumerable{T}"/> of type <see cref="Part"/>.</returns>
        public Parts GetParts(ApplicationContext context, IExpression expression)
        {
            Parts result = null;

            var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier
                                              (ClientContext.SchemaName.ControlCenterMetadata,
                                                  "Part",
                                                  null,
                                                  expression,
                                                  context);

            MetadataContext.Execute<Parts>(
                s => result = ServiceAdapter.GetList<Parts>(s, resourceStoreItemIdentifier, context),
                context);

            return result;
        }

        /// <summary>
        /// Gets all parts accessible by the user for the specified enviroment.
        /// </summary>
        /// <param name="context">Identifies the user and the used enviroment.</param>
        /// <returns>Returns a <see cref="UserParts"/>.</returns>
        public UserParts GetUserParts(ApplicationContext context, IExpression expression)
        {
            UserParts result = null;

            var resourceStoreItemIdentifier = new ResourceStoreItemIdentifier
                                              (ClientContext.SchemaName.ControlCenterMetadata,
                                                  "UserPart",
                                                  null,
                                                  expression,
                                                  context);

            MetadataContext.Execute<UserParts>(
                s => result = ServiceAdapter.GetList<UserParts>(s, resourceStoreItemIdentifier, context),
                context);

            return result;
        }

        #endregion

        #region Save part

        /// <summary>
        /// Saves the specified part.
        /// </summary>
        /// <param name="part">The part to save to the data service.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns a <see cref="Part"/>.</returns>
        public Part SavePart(Part part, ApplicationContext context)
        {
            if (part is null)
                throw new ArgumentNullException("part");

            // Report parts are matched by runtime type name and are never written, so they come
            // back unchanged.
            if (part.GetType().Name == "ReportPart") return part;
            // Master detail parts are always written. Every other type is skipped when it has no
            // changes.
            if (part.Type != Enumerations.PartType.MasterDetail)
            {
                if (!part.HasChanges)
                    return part;
            }

            Part result = null;

            TraceLog.Logger.LogInformation("BEGIN Part {0}:{1}.", part.KeyValue, part.ConfigurationId);
            // Environment.TickCount wraps roughly every 24.9 days, but the subtraction of two ints
            // still gives the correct elapsed milliseconds across a single wrap.
            var ticksStart = Environment.TickCount;

            string key = CreatePartInstanceKey(part.KeyValue, part.ConfigurationId);
            string resourceName = GetResourceNameByPartType(part.Type.Value);

            MetadataContext.Execute(
                s =>
                {
                    // PutItem writes to the resource of the part's type under the instance key.
                    result = ServiceAdapter.PutItem<Part>(s, new ResourceStoreItemIdentifier(ClientContext.SchemaName.ControlCenterMetadata, resourceName, key, null, context),
                                                          part, context);

                    // Changesstatus ist abhänizig von einem reload auf der Businesslogik
                    part.HasChanges = result.HasChanges = false;
                },
                context);

            var ticksFin = Environment.TickCount;
            var diff = ticksFin - ticksStart;

            TraceLog.Logger.LogInformation("END   Part {0}:{1}, Dauer {2} ms.", part.KeyValue, part.ConfigurationId, diff);

            return result;

        }

        /// <summary>
        /// Deletes the specified part.
        /// </summary>
        /// <param name="partKey">The part key to identify the part to delete.</param>
        /// <param name="configId">Configuration Id.</param>
        /// <param name="partType">The part type for deciding the recource catalog to select from.</param>
        /// <param name="context">The client context for the enviroment specific settings.</param>
        /// <returns>Returns <c>true</c> if deleted successfully, otherwise <c>false</c>.</returns>
        public bool DeletePart(string partKey, Enumerations.PartType partType, string configId, ApplicationContext context)
        {
            bool result = false;

            string key = CreatePartInstanceKey(partKey, configId);
            string resourceName = GetResourceNameByPartType(partType);

            MetadataContext.Execute<bool>(
                s => result = ServiceAdapter.DeleteResource(s, ClientContext.SchemaName.ControlCenterMetadata, resourceName, key, context),
                context);

            return result;
        }

        #endregion

        #region Link drilldown

        /// <summary>
        /// Das Drilldown arbeitet als einziges ohne Stammdaten, deshalb ist eine kleine Ausnahme nötig.
        /// </summary>
        public string GetDrilldownConfigId(string partKey, string callerId, bool isInplace, ApplicationContext context)
        {
            // An empty string is returned when the service operation yields no container.
            var result = string.Empty;

            DrilldownConfigIdRequest parameter = new DrilldownConfigIdRequest { ApplicationId = context.ApplicationId, CallerId = callerId, IsInplace = isInplace, PartKey = partKey };
            MetadataContext.Execute(
                s =>
                {
                    DataContainer info = ServiceAdapter.ExecuteServiceOperation<DrilldownConfigIdRequest, DataContainer>(s, "GetDrilldownConfigId", parameter, context);

                    if (info is not null)
                    {
                        result = info.GetValue<string>("ConfigurationId");
                    }
                },
                context);

            return result;
        }

        #endregion

        #endregion
    }
}
