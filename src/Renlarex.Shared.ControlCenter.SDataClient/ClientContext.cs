/*
 * Gives callers one lazily created SData service for a contract name and runs their requests
 * against it, either blocking or asynchronously. The service lives in an AsyncLazy that
 * GetServiceLazyObj replaces under a lock whenever the server URL or credential of the passed
 * ApplicationContext differs from the stored settings. Instances come only from
 * CreateClientContextAsync, which fills _service before any request can run. Each Execute variant
 * goes through ServiceExecutionContext, holds one of two caller-supplied semaphores (sync or async
 * requests) while the request runs, and then logs the elapsed time when the call came from the WPF
 * UI thread.
 */
using System;
using System.Security.Principal;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;
using Renlarex.Core.Security;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.SData.Schema;
using Renlarex.Shared.ServiceModel;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal class ClientContext
    {
        /// <summary>
        /// The schema (contract) names that resource requests are made for, as ContractNames holds them.
        /// </summary>
        internal static class SchemaName
        {
            public const string ControlCenterMetadata = ContractNames.Metadata;
        }

        /// <summary>
        /// Serializes the read, compare and replace of _settings and _service in GetServiceLazyObj.
        /// </summary>
        [NotNull] private readonly object _lockObj = new object();
        [NotNull] private readonly string _contractName;
        /// <summary>
        /// Both semaphores are supplied by the caller; this class only waits on and releases them,
        /// so any other context given the same instances competes for the same slots.
        /// </summary>
        [NotNull] private readonly SemaphoreSlim _clientSendSemaphore;
        [NotNull] private readonly SemaphoreSlim _clientAsyncRequestSendSemaphore;
        [NotNull] private readonly ServiceExecutionContext _executionContext;
        /// <summary>
        /// Null until the first GetServiceLazyObj call; holds the server and credential the current
        /// _service was built for, and is what IsContextEqual compares against.
        /// </summary>
        [CanBeNull] private ClientSettings _settings;
        /// <summary>
        /// Null until GetServiceLazyObj first runs, so Service, GetService(), GetServiceAsync() and
        /// Invalidate work only after CreateClientContextAsync or another context-taking call has
        /// filled it.
        /// </summary>
        private AsyncLazy<SDataContract> _service;

        [JetBrains.Annotations.NotNull]
        public SDataContract Service
        {
            // Blocks the calling thread until the lazy value exists, which runs the schema fetch
            // on first use.
            get { return _service.GetValueAsync().GetAwaiter().GetResult(); }
        }

        [JetBrains.Annotations.NotNull]
        public ContractDefinition ContractDefinition
        {
            // Blocks in the same way as Service if the value is not created yet.
            get { return Service.ContractDefinition; }
        }

        private ClientContext([JetBrains.Annotations.NotNull] string contractName, [NotNull] SemaphoreSlim clientSendSemaphore, [NotNull] SemaphoreSlim clientAsyncRequestSendSemaphore)
        {
            if (String.IsNullOrEmpty(contractName))
                throw new ArgumentNullException(nameof(contractName));
            if (clientSendSemaphore == null)
                throw new ArgumentNullException(nameof(clientSendSemaphore));
            if (clientAsyncRequestSendSemaphore == null)
                throw new ArgumentNullException(nameof(clientAsyncRequestSendSemaphore));
            _contractName = contractName;
            _clientSendSemaphore = clientSendSemaphore;
            _clientAsyncRequestSendSemaphore = clientAsyncRequestSendSemaphore;
            // The execution context calls back into CreateServiceAsync when it needs the service
            // for a request.
            _executionContext = new ServiceExecutionContext(CreateServiceAsync, ReleaseService);
        }

        [JetBrains.Annotations.NotNull]
        public static async Task<ClientContext> CreateClientContextAsync(string contractName, [JetBrains.Annotations.NotNull] ApplicationContext context, [NotNull] SemaphoreSlim clientSendSemaphore, [NotNull] SemaphoreSlim clientAsyncRequestSendSemaphore)
        {
            ClientContext result = new ClientContext(contractName, clientSendSemaphore, clientAsyncRequestSendSemaphore);
            // Awaiting here fills _settings and _service, so the returned instance can serve
            // requests and its Service property works.
            await result.GetServiceAsync(context).ConfigureAwait(false);
            return result;
        }

        public void Execute(ServiceExecutionContext.RequestDelegate request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            // The public overloads only choose the semaphore: Execute uses the sync-request one,
            // ExecuteAsyncReq the async-request one; all four share the private implementation.
            Execute(request, context, true, CancellationToken.None);
        }

        public void ExecuteAsyncReq(ServiceExecutionContext.RequestDelegate request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            Execute(request, context, false, CancellationToken.None);
        }

        public void Execute(ServiceExecutionContext.RequestDelegate request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            Execute(request, context, true, cancellationToken);
        }

        public void ExecuteAsyncReq(ServiceExecutionContext.RequestDelegate request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            Execute(request, context, false, cancellationToken);
        }

        private void Execute(ServiceExecutionContext.RequestDelegate request, [JetBrains.Annotations.NotNull] ApplicationContext context, bool forSyncRequest, CancellationToken cancellationToken)
        {
            // Start time, thread and synchronization context are captured first, so the UI-thread
            // timing check refers to the thread that issued the request.
            long start = HighResolutionTimer.Now();
            Thread requestIssuedBy = Thread.CurrentThread;
            SynchronizationContext syncContext = SynchronizationContext.Current;
            // RunSync blocks this thread on the asynchronous pipeline; the inner delegate does its
            // work synchronously and returns an already completed task.
            TaskHelper.RunSync(() => _executionContext.ExecuteRequestAsync(service =>
                {
                    // A timed-out wait yields null, which using accepts, so the request still runs
                    // without holding the semaphore; a cancelled wait throws instead.
                    using (AcquireClientSendRequestLock(forSyncRequest, cancellationToken))
                    {
                        request(service);
                    }

                    return Task.FromResult(false);
                }, context, cancellationToken)
            );
            // syncExecution is true because the caller blocked for the whole request.
            LogTimeIfOnUIThread(start, requestIssuedBy, syncContext, true, forSyncRequest);
        }

        [CanBeNull]
        public T Execute<T>(ServiceExecutionContext.RequestDelegateReturn<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return Execute(request, context, true, CancellationToken.None);
        }

        [CanBeNull]
        public T ExecuteAsyncReq<T>(ServiceExecutionContext.RequestDelegateReturn<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return Execute(request, context, false, CancellationToken.None);
        }

        [CanBeNull]
        public T Execute<T>(ServiceExecutionContext.RequestDelegateReturn<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return Execute(request, context, true, cancellationToken);
        }

        [CanBeNull]
        public T ExecuteAsyncReq<T>(ServiceExecutionContext.RequestDelegateReturn<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return Execute(request, context, false, cancellationToken);
        }

        [CanBeNull]
        private T Execute<T>(ServiceExecutionContext.RequestDelegateReturn<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, bool forSyncRequest, CancellationToken cancellationToken)
        {
            long start = HighResolutionTimer.Now();
            T result = default(T);
            Thread requestIssuedBy = Thread.CurrentThread;
            SynchronizationContext syncContext = SynchronizationContext.Current; 
            TaskHelper.RunSync(() => _executionContext.ExecuteRequestAsync(service =>
            {
                using (AcquireClientSendRequestLock(forSyncRequest, cancellationToken))
                {
                    // The result is written from inside the closure and returned once RunSync has
                    // finished.
                    result = request(service);
                }

                return Task.FromResult(false);
            }, context, cancellationToken)
            );
            LogTimeIfOnUIThread(start, requestIssuedBy, syncContext, true, forSyncRequest);
            return result;
        }

        public Task ExecuteAsync(ServiceExecutionContext.RequestDelegateAsync request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return ExecuteAsync(request, context, true, CancellationToken.None);
        }

        public Task ExecuteAsyncReqAsync(ServiceExecutionContext.RequestDelegateAsync request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return ExecuteAsync(request, context, false, CancellationToken.None);
        }

        public Task ExecuteAsync(ServiceExecutionContext.RequestDelegateAsync request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return ExecuteAsync(request, context, true, cancellationToken);
        }

        public Task ExecuteAsyncReqAsync(ServiceExecutionContext.RequestDelegateAsync request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return ExecuteAsync(request, context, false, cancellationToken);
        }

        private async Task ExecuteAsync(ServiceExecutionContext.RequestDelegateAsync request, [JetBrains.Annotations.NotNull] ApplicationContext context, bool forSyncRequest, CancellationToken cancellationToken)
        {
            long start = HighResolutionTimer.Now();
            // Captured before the first await; with ConfigureAwait(false) the code after it may
            // resume on a pool thread, where Thread.CurrentThread would no longer be the caller.
            Thread requestIssuedBy = Thread.CurrentThread;
            SynchronizationContext syncContext = SynchronizationContext.Current;
            await _executionContext.ExecuteRequestAsync(async service =>
            {
                using (await AcquireClientSendRequestLockAsync(forSyncRequest, cancellationToken).ConfigureAwait(false))
                {
                    await request(service).ConfigureAwait(false);
                }
            }, context, cancellationToken).ConfigureAwait(false);
            // syncExecution is false, so a UI-thread call is logged only when the captured context
            // is of the ExclusiveSynchronizationContext type.
            LogTimeIfOnUIThread(start, requestIssuedBy, syncContext, false, forSyncRequest);
        }

        [ItemCanBeNull]
        public Task<T> ExecuteAsync<T>(ServiceExecutionContext.RequestDelegateReturnAsync<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return ExecuteAsync(request, context, true, CancellationToken.None);
        }

        [ItemCanBeNull]
        public Task<T> ExecuteAsyncReqAsync<T>(ServiceExecutionContext.RequestDelegateReturnAsync<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return ExecuteAsync(request, context, false, CancellationToken.None);
        }

        [ItemCanBeNull]
        public Task<T> ExecuteAsync<T>(ServiceExecutionContext.RequestDelegateReturnAsync<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return ExecuteAsync(request, context, true, cancellationToken);
        }

        [ItemCanBeNull]
        public Task<T> ExecuteAsyncReqAsync<T>(ServiceExecutionContext.RequestDelegateReturnAsync<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            return ExecuteAsync(request, context, false, cancellationToken);
        }

        [ItemCanBeNull]
        private async Task<T> ExecuteAsync<T>(ServiceExecutionContext.RequestDelegateReturnAsync<T> request, [JetBrains.Annotations.NotNull] ApplicationContext context, bool forSyncRequest, CancellationToken cancellationToken)
        {
            long start = HighResolutionTimer.Now();
            T result = default(T);
            Thread requestIssuedBy = Thread.CurrentThread;
            SynchronizationContext syncContext = SynchronizationContext.Current;
            await _executionContext.ExecuteRequestAsync(async service =>
            {
                using (await AcquireClientSendRequestLockAsync(forSyncRequest, cancellationToken).ConfigureAwait(false))
                {
                    // Set inside the lambda and returned after the whole pipeline has completed.
                    result = await request(service).ConfigureAwait(false);
                }
            }, context, cancellationToken).ConfigureAwait(false);
            LogTimeIfOnUIThread(start, requestIssuedBy, syncContext, false, forSyncRequest);
            return result;
        }

        public bool IsContextEqual([CanBeNull] ApplicationContext context)
        {
            // Returns false for a null context or before any settings exist, which makes
            // GetServiceLazyObj build a new service on first use.
            if (context == null)
                return false;
            // Read once into a local so a concurrent replacement in GetServiceLazyObj cannot mix
            // old and new settings within one comparison.
            ClientSettings settings = _settings;
            if (settings == null)
                return false;
            // URL and user name compare case-insensitively, the integrated-security flag and the
            // password exactly, so a context whose password differs only in letter case counts as
            // different.
            if (!StringHelper.EqualsIgnCase(context.ServerInfo.BaseUrl(_contractName), settings.BaseUrl))
                return false;
            if (!StringHelper.EqualsIgnCase(context.ServerInfo.Credential.Name, settings.Credential.Name))
                return false;
            if (context.ServerInfo.Credential.UseIntegratedSecurity != settings.Credential.UseIntegratedSecurity)
                return false;
            if (!SecureStringsAreEqual(context.ServerInfo.Credential.Password, settings.Credential.Password))
                return false;
            return true;
        }

        public void Invalidate()
        {
            // Only the current lazy is invalidated; _settings is left unchanged, so IsContextEqual
            // still matches the same context afterwards.
            _service.InvalidateValue();
        }

        public Task InitializeIfRequiredAsync(ApplicationContext context)
        {
            // Passes allowReuseOldContractDef false, so a changed context makes the new service
            // fetch its schema from the server instead of reusing the previous contract
            // definition.
            return GetServiceAsync(context, false);
        }

        [JetBrains.Annotations.NotNull]
        public SDataContract GetService()
        {
            // Blocks until the current lazy value exists, without checking any context.
            return _service.GetValueAsync().GetResultAndUnwrapException();
        }

        [JetBrains.Annotations.NotNull]
        public SDataContract GetService( [JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return GetService(context, true);
        }

        public Task<SDataContract> GetServiceAsync()
        {
            return _service.GetValueAsync();
        }

        [JetBrains.Annotations.NotNull]
        public Task<SDataContract> GetServiceAsync([JetBrains.Annotations.NotNull] ApplicationContext context)
        {
            return GetServiceAsync(context, true);
        }

        [JetBrains.Annotations.NotNull]
        private SDataContract GetService([JetBrains.Annotations.NotNull] ApplicationContext context, bool allowReuseOldContractDef)
        {
            // Blocking counterpart of the private GetServiceAsync; both go through
            // GetServiceLazyObj with forceRenew false.
            return GetServiceLazyObj(context, allowReuseOldContractDef, false).GetValueAsync().GetResultAndUnwrapException();
        }

        [JetBrains.Annotations.NotNull]
        private Task<SDataContract> GetServiceAsync([JetBrains.Annotations.NotNull] ApplicationContext context, bool allowReuseOldContractDef)
        {
            return GetServiceLazyObj(context, allowReuseOldContractDef, false).GetValueAsync();
        }

        [JetBrains.Annotations.NotNull]
        private AsyncLazy<SDataContract> GetServiceLazyObj([JetBrains.Annotations.NotNull] ApplicationContext context, bool allowReuseOldContractDef, bool forceRenew)
        {
            lock (_lockObj)
            {
                ContractDefinition contractDefinition = null;
                // The old definition is taken only from a lazy whose value already exists, so
                // reuse never waits on or starts a pending fetch.
                if (allowReuseOldContractDef)
                {
                    AsyncLazy<SDataContract> oldValue = _service;
                    if (oldValue != null && oldValue.TryGetCreatedValue(out SDataContract oldService) && oldService != null)
                    {
                        contractDefinition = oldService.ContractDefinition;
                    }
                }
                // Example: settings stored for URL A and user X, and a new context for A and X
                // with the same password: IsContextEqual is true and the existing lazy is returned
                // untouched; a different password builds new settings and a new lazy.
                if (forceRenew || !IsContextEqual(context))
                {
                    // Settings are stored before the lazy is built, and the factory closes over
                    // this local, so a later replacement does not change what this lazy connects
                    // with.
                    ClientSettings settings = _settings = new ClientSettings(context.ServerInfo, _contractName);
                    AsyncLazy<SDataContract> oldLazy = _service;
                    // The factory runs outside any synchronization context and holds the
                    // sync-request semaphore while fetching, so creation queues with synchronous
                    // requests; the second delegate undoes the factory's handler subscription.
                    _service = new AsyncLazy<SDataContract>(ct => TaskHelper.RunWithoutSynchronizationContext(async () =>
                    {
                        using (await AcquireClientSendRequestLockAsync(true, CancellationToken.None).ConfigureAwait(false))
                        {
                            long start = HighResolutionTimer.Now();
                            SDataContract result = await ServiceProvider.GetServiceAsync(settings).ConfigureAwait(false);
                            // Routes this service's schema changes through OnSchemaChanged.
                            result.SchemaChangedEvent += OnSchemaChanged;
                            TraceLog.Logger.LogTime("SDataCoreInitialize", start, $"Get Schema {_contractName}", "SDATA-CLIENT-CORE-INITIALIZE");
                            return result;
                        }
                    }), s => s.SchemaChangedEvent -= OnSchemaChanged, AsyncLazyFlags.None);
                    // With a reused definition the service is built directly and placed into the
                    // lazy, so the factory's schema request is skipped; for example, a password
                    // change after a successful fetch keeps the contract definition already
                    // loaded.
                    if (contractDefinition != null)
                    {
                        SDataContract service = ServiceProvider.GetService(settings, contractDefinition);
                        service.SchemaChangedEvent += OnSchemaChanged;
                        _service.ManuelSetValue(service);
                    }
                    // ReSharper disable once PossibleNullReferenceException
                    oldLazy?.InvalidateValue();
                }
                // ReSharper disable once NotNullVariableNotAssigedToNull
                return _service;
            }
        }

        [JetBrains.Annotations.NotNull]
        [ItemNotNull]
        private Task<SDataContract> CreateServiceAsync([JetBrains.Annotations.NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            // The token is applied through ConfigureAwaitCancellelation around
            // GetServiceAsync(context), which may keep or replace the lazy for that context.
            return Renlarex.Core.Tools.TaskExtensions.ConfigureAwaitCancellelation(GetServiceAsync(context), cancellationToken);
        }

        private void ReleaseService([JetBrains.Annotations.NotNull] SDataContract service)
        {
        }

        [JetBrains.Annotations.NotNull]
        private IDisposable AcquireClientSendRequestLock(bool forSyncRequest, CancellationToken cancellationToken)
        {
            long start = HighResolutionTimer.Now();
            SemaphoreSlim semaphore = GetSemaphore(forSyncRequest);
            // Waits at most 60 seconds; on timeout it logs a warning and returns null instead of a
            // guard, while a cancelled token throws OperationCanceledException.
            if (!semaphore.Wait(TimeSpan.FromSeconds(60), cancellationToken))
            {
                TraceLog.Logger.LogWarning("Failed to acquire {0} client semaphore lock after 60 sec.", GetStringSyncOrAsync(forSyncRequest));
                return null;
            }
            TraceLog.Logger.LogTime("ClientContext_AcquireClientSendRequestLock", start, GetStringSyncOrAsync(forSyncRequest), TimeSpan.FromSeconds(30), TimeSpan.FromSeconds(1));
            // Disposing the guard releases the same semaphore it acquired, which the using blocks
            // in the Execute paths do.
            return new LambdaRAIIGuard(() => semaphore.Release());
        }

        [ItemNotNull]
        private async Task<IDisposable> AcquireClientSendRequestLockAsync(bool forSyncRequest, CancellationToken cancellationToken)
        {
            long start = HighResolutionTimer.Now();
            SemaphoreSlim semaphore = GetSemaphore(forSyncRequest);
            // Same rules as the blocking variant, but no thread is held during the wait of up to
            // 60 seconds.
            if (!await semaphore.WaitAsync(TimeSpan.FromSeconds(60), cancellationToken).ConfigureAwait(false))
            {
                TraceLog.Logger.LogWarning("Failed to acquire {0} client semaphore lock after 60 sec.", GetStringSyncOrAsync(forSyncRequest));
                return null;
            }
            TraceLog.Logger.LogTime("ClientContext_AcquireClientSendRequestLock", start, GetStringSyncOrAsync(forSyncRequest), TimeSpan.FromSeconds(30), TimeSpan.FromSeconds(1));
            return new LambdaRAIIGuard(() => semaphore.Release());
        }

        [JetBrains.Annotations.NotNull]
        private SemaphoreSlim GetSemaphore(bool forSyncRequest)
        {
            // true selects the semaphore for sync requests, false the one for async requests.
            return forSyncRequest ? _clientSendSemaphore : _clientAsyncRequestSendSemaphore;
        }

        [JetBrains.Annotations.NotNull]
        private string GetStringSyncOrAsync(bool forSyncRequest)
        {
            return forSyncRequest ? "sync" : "async";
        }

        private void LogTimeIfOnUIThread(long start, Thread requestIssuedBy, SynchronizationContext context, bool syncExecution, bool syncRequest)
        {
            // Where WPF (PresentationFramework) is not installed, as under Mono, there is no UI
            // thread to log for.
            try
            {
                LogTimeIfOnWpfUIThread(start, requestIssuedBy, context, syncExecution, syncRequest);
            }
            catch (System.IO.FileNotFoundException)
            {
            }
        }

        /// <summary>
        /// NoInlining keeps this method compiled on its own, so System.Windows types are resolved
        /// only when it is first called, and a missing assembly throws FileNotFoundException at the
        /// call in LogTimeIfOnUIThread, where it is caught.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        private void LogTimeIfOnWpfUIThread(long start, Thread requestIssuedBy, SynchronizationContext context, bool syncExecution, bool syncRequest)
        {
            // Without a WPF Application object, as in a console or service host, nothing is
            // logged.
            System.Windows.Application app = System.Windows.Application.Current;
            if (app != null)
            {
                const string dumpThreadUsageStackBecauseOfDurationAndCallStacks = "";
                // Only requests issued on the dispatcher's own thread are considered.
                if (app.Dispatcher.Thread == requestIssuedBy)
                {
                    if (syncExecution
                        || context != null && context.GetType().Name == "ExclusiveSynchronizationContext" // Especially on Win10 first-call: otherwise its not detected as UI-Tread-SData-Call
                        )
                    {
                        // Passes the measured start time and two thresholds to LogTime along with
                        // the issuing thread's id and name.
                        TraceLog.Logger.LogTime("RealTimeDataClient_RequestOnUIThread", start, $"Execute {GetStringSyncOrAsync(syncRequest)} SData Request on UI-Thread ({requestIssuedBy.ManagedThreadId} - {requestIssuedBy.Name}){dumpThreadUsageStackBecauseOfDurationAndCallStacks}", TimeSpan.FromSeconds(2), TimeSpan.FromMilliseconds(50));
                    }
                }
            }
        }

        
        public event EventHandler<SchemaChangedEventArgs> SchemaChangedEvent;

        /// <summary>
        /// Logs first, then re-raises with the original sender, so subscribers see the service, not
        /// this context, as the sender.
        /// </summary>
        private void OnSchemaChanged(object sender, SchemaChangedEventArgs e)
        {
            LogSchemaChanged(e);
            SchemaChangedEvent?.Invoke(sender, e);
        }

        private static void LogSchemaChanged(SchemaChangedEventArgs e)
        {
            TraceLog.Logger.LogInformation("Schema '{0}' changed. New Version: {1}", e.NewSchema.Name, e.NewSchemaVersion);
        }

        public static bool SecureStringsAreEqual(System.Security.SecureString ss1, System.Security.SecureString ss2)
        {
            // Both pointers start at zero so the finally block frees only what was allocated.
            IntPtr bstr1 = IntPtr.Zero;
            IntPtr bstr2 = IntPtr.Zero;

            try
            {
                // Two null passwords count as equal; exactly one null counts as different.
                if (ss1 == null && ss2 == null) return true;
                if (ss1 == null) return false;
                if (ss2 == null) return false;

                bstr1 = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(ss1);
                bstr2 = System.Runtime.InteropServices.Marshal.SecureStringToBSTR(ss2);
                // A BSTR stores its length in bytes, without the terminator, in the four bytes
                // before the returned pointer; for example, a two-character password gives 4.
                int length1 = System.Runtime.InteropServices.Marshal.ReadInt32(bstr1, -4);
                int length2 = System.Runtime.InteropServices.Marshal.ReadInt32(bstr2, -4);

                if (length1 == length2)
                {
                    // The loop runs over bytes, so both bytes of every UTF-16 code unit are
                    // compared; the first difference returns false.
                    for (int x = 0; x < length1; ++x)
                    {
                        byte b1 = System.Runtime.InteropServices.Marshal.ReadByte(bstr1, x);
                        byte b2 = System.Runtime.InteropServices.Marshal.ReadByte(bstr2, x);
                        if (b1 != b2) return false;
                    }
                }
                else
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex, "SecureStringsAreEqual");
                return false;
            }
            finally
            {
                // ZeroFreeBSTR overwrites the unmanaged plain-text copy before freeing it.
                if (bstr1 != IntPtr.Zero)    System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(bstr1);
                if (bstr2 != IntPtr.Zero)  System.Runtime.InteropServices.Marshal.ZeroFreeBSTR(bstr2);
            }
        }
    }
}
