/*
 * Caches values that are produced asynchronously, one per key, so that concurrent callers share a
 * single factory call and its result. Each entry is stored as a task, a load-finish time and a
 * lifetime. GetOrAddInternalAsync does the core work: it installs a holder, lets only one caller
 * create the completion source and run the factory, and calls itself again after dropping an entry
 * that has expired, was forced to refresh or ended faulted. Preload records requests in _preloads
 * and in a queue that background workers from StartPreloadTasksIfRequired take from the front.
 * Callers that find a pending preload await its completion source, and TryAdd, AddOrUpdate and
 * TryRemove settle or cancel that source. _workerStartGetLock orders cancellations against workers
 * starting loads.
 */
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Caching
{
    [PublicAPI]
    public class AsyncResourceCache<TKey, TResource> : IEnumerable<KeyValuePair<TKey, TResource>>, IDisposable
    {
        /// <summary>
        /// Holds one entry per key; an entry's ValueTask is null only between GetOrAdd in
        /// GetOrAddInternalAsync and its assignment under the holder lock.
        /// </summary>
        readonly ConcurrentDictionary<TKey, ValueHolder> _items;
        /// <summary>
        /// Holds pending preload requests; while a key is present here, readers await that
        /// request's completion source instead of reading _items.
        /// </summary>
        readonly ConcurrentDictionary<TKey, PreloadInfo> _preloads;

        /// <summary>
        /// Sets the target number of background preload workers (1 by default, set in the
        /// constructor); raising it starts workers at once, and surplus workers stop on their own
        /// loop check.
        /// </summary>
        int _wantedPreloadTasks;
        public int WantedPreloadTasks
        {
            get { return _wantedPreloadTasks; }
            set
            {
                ThrowIfObjIsDisposed();
                _wantedPreloadTasks = value;
                StartPreloadTasksIfRequired();
            }
        }

        public AsyncResourceCache() : this((IEqualityComparer<TKey>)null)
        {
          
        }

        public AsyncResourceCache([CanBeNull] IEqualityComparer<TKey> keyComparer)
        {
            _wantedPreloadTasks = 1;
            // A null comparer falls back to the default one, and both dictionaries get the same
            // comparer so that a key matches the same way in each.
            keyComparer = keyComparer ?? EqualityComparer<TKey>.Default;
            _items = new ConcurrentDictionary<TKey, ValueHolder>(keyComparer);
            _preloads = new ConcurrentDictionary<TKey, PreloadInfo>(keyComparer);
        }

        public void Preload([NotNull] TKey key, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            Preload(key, Timeout.InfiniteTimeSpan, factory);
        }

        public void Preload([NotNull] TKey key, TimeSpan itemValidFor, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            ThrowIfObjIsDisposed();

            if (key == null)
                throw new ArgumentNullException("key");

            if (factory == null)
                throw new ArgumentNullException("factory");

            PreloadInfo preloadInfo;
            ValueHolder item;

            // Any existing entry blocks the preload, even one that is expired or still loading.
            // Because this check and TryAdd are separate steps, a racing call is stopped at
            // TryAdd.
            if (_items.TryGetValue(key, out item) || _preloads.TryGetValue(key, out preloadInfo))
                return;

            preloadInfo = new PreloadInfo(key, itemValidFor, factory);
            // Only the caller that wins TryAdd enqueues the request, so each PreloadInfo enters
            // the queue once.
            if (_preloads.TryAdd(key, preloadInfo))
            {
                lock (_preloadQueue)
                    _preloadQueue.Add(preloadInfo);

                StartPreloadTasksIfRequired();
            }
        }

        public bool TryAdd([NotNull] TKey key, TResource value)
        {
            return TryAdd(key, Timeout.InfiniteTimeSpan, value);
        }

        public bool TryAdd([NotNull] TKey key, TimeSpan itemValidFor, TResource value)
        {
            if (key == null)
                throw new ArgumentNullException("key");

            // Adds only when the key is absent; an existing entry, even one still loading or
            // faulted, is kept and false is returned.
            if (_items.TryAdd(key,
                new ValueHolder
                {
                    LoadFinishedAt = GetDateTimeNow(),
                    ValidFor = itemValidFor,
                    ValueTask = Task.FromResult(value)
                }))
            {
                PreloadInfo preload;
                // Releases anyone waiting on a pending preload of this key with the value just
                // added.
                if (_preloads.TryRemove(key, out preload))
                    preload.TaskCompletionSource.TrySetResult(value);
                return true;
            }

            return false;
        }

        public void AddOrUpdate([NotNull] TKey key, TResource value)
        {
            AddOrUpdate(key, Timeout.InfiniteTimeSpan, value);
        }

        public void AddOrUpdate([NotNull] TKey key, TimeSpan itemValidFor, TResource value)
        {
            if (key == null)
                throw new ArgumentNullException("key");

            var newVal = new ValueHolder
            {
                LoadFinishedAt = GetDateTimeNow(),
                ValidFor = itemValidFor,
                ValueTask = Task.FromResult(value)
            };
            // Replaces any entry unconditionally; callers already awaiting the old entry's task
            // keep that task.
            _items.AddOrUpdate(key, newVal, (k, oldVal) => newVal);

            PreloadInfo preload;
            if (_preloads.TryRemove(key, out preload))
                preload.TaskCompletionSource.TrySetResult(value);
        }

        public Task<TResource> GetValueOrDefaultAsync(TKey key)
        {
            return GetValueOrDefaultAsync(key, AsyncResourceCacheFlags.None);
        }

        /// <summary>
        /// Never starts a load. A pending preload is awaited first; otherwise an unexpired entry is
        /// awaited, including one still loading, and a faulted entry rethrows. Anything else yields
        /// default.
        /// </summary>
        public async Task<TResource> GetValueOrDefaultAsync(TKey key, AsyncResourceCacheFlags flags)
        {
            PreloadInfo preload;
            if (!flags.HasFlag(AsyncResourceCacheFlags.IgnorePreloadTasks) && _preloads.TryGetValue(key, out preload))
                return await preload.TaskCompletionSource.Task.ConfigureAwait(false);
            ValueHolder valueHolder;
            if (_items.TryGetValue(key, out valueHolder) &&
                valueHolder.ValueTask != null &&
                CacheTimeIsValid(valueHolder, flags))
            {
                return await valueHolder.ValueTask.ConfigureAwait(false);
            }
            return default(TResource);
        }

        public bool TryGetValue([NotNull] TKey key, out TResource value)
        {
            return TryGetValue(key, AsyncResourceCacheFlags.None, out value);
        }

        public bool TryGetValue([NotNull] TKey key, AsyncResourceCacheFlags flags, out TResource value)
        {
            if (key == null)
                throw new ArgumentNullException("key");

            ValueHolder valueHolder;
            // Succeeds only for a task that has already completed successfully, so entries still
            // loading or faulted report false instead of blocking.
            if (_items.TryGetValue(key, out valueHolder) &&
                valueHolder.ValueTask != null &&
                valueHolder.ValueTask.IsSuccessfullyCompleted() &&
                CacheTimeIsValid(valueHolder, flags))
            {
                value = valueHolder.ValueTask.GetResultAndUnwrapException();
                return true;
            }

            value = default(TResource);
            return false;
        }

        public Task<TResource> GetOrAddAsync([NotNull] TKey key, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            return GetOrAddAsync(key, Timeout.InfiniteTimeSpan, factory);
        }

        public Task<TResource> GetOrAddAsync([NotNull] TKey key, TimeSpan itemValidFor, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            return GetOrAddAsync(key, AsyncResourceCacheFlags.None, itemValidFor, factory);
        }

        public Task<TResource> GetOrAddAsync([NotNull] TKey key, AsyncResourceCacheFlags flags, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            return GetOrAddAsync(key, flags, Timeout.InfiniteTimeSpan, factory);
        }

        public Task<TResource> GetOrAddAsync([NotNull] TKey key, AsyncResourceCacheFlags flags, TimeSpan itemValidFor, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            return GetOrAddInternalAsync(key, flags, itemValidFor, factory);
        }

        private async Task<TResource> GetOrAddInternalAsync([NotNull] TKey key, AsyncResourceCacheFlags flags, TimeSpan itemValidFor, [NotNull] Func<TKey, Task<TResource>> factory)
        {
            ThrowIfObjIsDisposed();

            if (key == null)
                throw new ArgumentNullException("key");

            if (factory == null)
                throw new ArgumentNullException("factory");

            PreloadInfo preload;
            if (!flags.HasFlag(AsyncResourceCacheFlags.IgnorePreloadTasks) && _preloads.TryGetValue(key, out preload))
                return await preload.TaskCompletionSource.Task.ConfigureAwait(false);

            // The factory lambda may run on several threads, but only one holder is stored per key
            // and every caller gets that one.
            ValueHolder valueHolder = _items.GetOrAdd(key, t => new ValueHolder { ValidFor = itemValidFor });

            var checkCacheTimeRequired = true;
            if (valueHolder.ValueTask == null)
            {
                TaskCompletionSource<TResource> tcs = null;
                lock (valueHolder)
                {
                    // A second check under the lock ensures that only one caller creates the
                    // completion source for this holder.
                    Thread.MemoryBarrier();
                    if (valueHolder.ValueTask == null)
                    {
                        tcs = new TaskCompletionSource<TResource>();
                        valueHolder.ValueTask = tcs.Task;
                    }
                }

                if (tcs != null)
                {
                    PreloadInfo preloadInfo;
                    // Takes the preload entry out so that later callers read the holder directly;
                    // the removed request's source is settled below so that its earlier waiters
                    // are released.
                    _preloads.TryRemove(key, out preloadInfo);
                    try
                    {
                        // This caller is doing a fresh load, so the expiry check further down is
                        // skipped.
                        checkCacheTimeRequired = false;
                        valueHolder.ValidFor = itemValidFor;

                        if (flags.HasFlag(AsyncResourceCacheFlags.YieldReturnBeforeExecuteFactoryFunction))
                            await TaskHelper.YieldNoContext();

                        TResource res = await factory(key).ConfigureAwait(false);

                        // The timestamp is written before SetResult, with a barrier, so readers
                        // that see the completed task also see the time. Example: finished at
                        // 10:00 with ValidFor of 5 minutes stays valid up to and including 10:05.
                        valueHolder.LoadFinishedAt = GetDateTimeNow();
                        Thread.MemoryBarrier();
                        tcs.SetResult(res);

                        if (preloadInfo != null)
                            preloadInfo.TaskCompletionSource.TrySetResult(res);
                    }
                    catch (Exception ex)
                    {
                        // The faulted task stays stored; the next call made without
                        // DontRefreshIfResultIsFaulted discards it and loads again.
                        tcs.TrySetException(ex);
                        if (preloadInfo != null)
                            preloadInfo.TaskCompletionSource.TrySetException(ex);
                    }
                }
            }

            // Applies only to entries this call found already present and completed; loads still
            // in progress are never discarded here.
            if (checkCacheTimeRequired && valueHolder.ValueTask.IsCompleted)
            {
                Thread.MemoryBarrier();

                if (flags.HasFlag(AsyncResourceCacheFlags.ForceRefresh) ||
                    !CacheTimeIsValid(valueHolder, flags) || 
                    (!flags.HasFlag(AsyncResourceCacheFlags.DontRefreshIfResultIsFaulted) && 
                    (valueHolder.ValueTask.IsFaulted || valueHolder.ValueTask.IsCanceled)))
                {
                    // After this holder is dropped the call runs again, so a new factory run is
                    // used unless another caller has already installed a holder.
                    _items.TryRemoveExpectedValue(key, valueHolder);
                    return await GetOrAddInternalAsync(key, flags, itemValidFor, factory).ConfigureAwait(false);
                }
            }

            // Returns default without waiting for a load in progress; a faulted task is awaited so
            // that its exception reaches the caller.
            if (flags.HasFlag(AsyncResourceCacheFlags.IgnoreIfLoadIsAlreadyInProgress))
            {
                if (valueHolder.ValueTask.IsFaulted)
                    await valueHolder.ValueTask;
                return default(TResource);
            }

            return await valueHolder.ValueTask.ConfigureAwait(false);
        }
        
        bool CacheTimeIsValid(ValueHolder valueHolder, AsyncResourceCacheFlags flags)
        {
            // IgnoreCacheItemTimeOut makes every entry count as unexpired.
            return flags.HasFlag(AsyncResourceCacheFlags.IgnoreCacheItemTimeOut) || CacheTimeIsValid(valueHolder);
        }

        bool CacheTimeIsValid(ValueHolder valueHolder)
        {
            // Empty and incomplete entries count as valid so that loads in progress are not thrown
            // away; InfiniteTimeSpan never expires.
            return valueHolder.ValueTask == null ||
                   !valueHolder.ValueTask.IsCompleted ||
                    valueHolder.ValidFor == Timeout.InfiniteTimeSpan ||
                    valueHolder.LoadFinishedAt + valueHolder.ValidFor >= GetDateTimeNow();
        }

        public bool TryRemove([NotNull] TKey key)
        {
            return TryRemove(key, true);
        }

        public bool TryRemove([NotNull] TKey key, bool cancelPreload)
        {
            if (key == null)
                throw new ArgumentNullException("key");

            ValueHolder valueHolder;
            // Without cancellation only the item is removed, and any queued preload for the key
            // stays pending.
            if (!cancelPreload)
                return _items.TryRemove(key, out valueHolder);

            // This is the same lock the workers take before starting a load, so a worker either
            // has already started or will find the request gone and skip it.
            lock (_workerStartGetLock)
            {
                PreloadInfo preloadInfo;
                if (_preloads.TryRemove(key, out preloadInfo))
                    preloadInfo.TaskCompletionSource.TrySetCanceled();
                // Returns true when either a cached item or a pending preload was removed.
                return _items.TryRemove(key, out valueHolder) || preloadInfo != null;
            }
        }

        public void Clear()
        {
            Clear(true);
        }

        public void Clear(bool cancelPreloads)
        {
            // The monitor is re-entrant, so the nested TryRemove can take this lock again;
            // enumerating a ConcurrentDictionary while removing from it is permitted.
            lock (_workerStartGetLock)
            {
                if (cancelPreloads)
                {
                    foreach (var preload in _preloads)
                        TryRemove(preload.Key);
                }

                _items.Clear();
            }
        }

        public void ClearOutdatedCacheItems()
        {
            // Incomplete entries are skipped; completed entries, faulted or successful, expire by
            // the same time rule.
            foreach (var kvp in _items)
            {
                var item = kvp.Value;
                if (item.ValueTask != null && item.ValueTask.IsCompleted)
                {
                    Thread.MemoryBarrier();
                    if (!CacheTimeIsValid(item))
                        _items.TryRemoveExpectedValue(kvp.Key, item);
                }
            }
        }

        /// <summary>
        /// Lazy iterator, so expiry is judged at enumeration time; only successfully completed
        /// entries are returned.
        /// </summary>
        public IEnumerable<KeyValuePair<TKey, TResource>> GetValidCacheItems(bool includeOutdatedItems)
        {
            foreach (var kvp in _items)
            {
                var item = kvp.Value;
                if (item.ValueTask != null && item.ValueTask.Status == TaskStatus.RanToCompletion)
                {
                    Thread.MemoryBarrier();
                    if (includeOutdatedItems || 
                        item.ValidFor == Timeout.InfiniteTimeSpan ||
                        item.LoadFinishedAt + item.ValidFor >= GetDateTimeNow())
                    {
                        yield return new KeyValuePair<TKey, TResource>(kvp.Key, item.ValueTask.Result);
                    }
                }
            }
        }

        /// <summary>
        /// Enumeration includes outdated items.
        /// </summary>
        public IEnumerator<KeyValuePair<TKey, TResource>> GetEnumerator()
        {
            return GetValidCacheItems(true).GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        /// <summary>
        /// Every expiry check reads this local-time clock, so overriding it changes all of them.
        /// </summary>
        protected virtual DateTime GetDateTimeNow()
        {
            return DateTime.Now;
        }

        class ValueHolder
        {
            public Task<TResource> ValueTask { get; set; }
            public DateTime LoadFinishedAt { get; set; }
            public TimeSpan ValidFor { get; set; }
        }

        #region Preloading Helpers

        /// <summary>
        /// One queued preload request; its completion source is what readers of the key await until
        /// the load settles.
        /// </summary>
        class PreloadInfo
        {
            public PreloadInfo([NotNull] TKey key, TimeSpan validFor, [NotNull] Func<TKey, Task<TResource>> factory)
            {
                if (key == null)
                    throw new ArgumentNullException("key");

                Key = key;
                ValidFor = validFor;
                Factory = factory ?? throw new ArgumentNullException("factory");
                TaskCompletionSource = new TaskCompletionSource<TResource>();
            }

            [NotNull]
            public TKey Key { get; }
            [NotNull]
            public Func<TKey, Task<TResource>> Factory { get; }
            public TimeSpan ValidFor { get; }
            public TaskCompletionSource<TResource> TaskCompletionSource { get; }
        }

        /// <summary>
        /// FIFO queue of requests, guarded by locking the list itself.
        /// </summary>
        readonly List<PreloadInfo> _preloadQueue = new List<PreloadInfo>();

        /// <summary>
        /// Guarded by _workerStartTaskLock; _workingPreloadTasks changes only through Interlocked.
        /// </summary>
        int _startedPreloadTasks;
        int _workingPreloadTasks;

        readonly object _workerStartTaskLock = new object();
        readonly object _workerStartGetLock = new object();

        /// <summary>
        /// Example: 3 queued plus 1 working gives 4, capped at WantedPreloadTasks 2, so the result
        /// is 2; 1 queued and 0 working gives 1; after disposal the result is 0.
        /// </summary>
        int RequiredPreloadTasks
        {
            get
            {
                if (IsDisposed)
                    return 0;

                int currentTaskCount;
                lock (_preloadQueue)
                    currentTaskCount = _preloadQueue.Count + _workingPreloadTasks;
                return (currentTaskCount > WantedPreloadTasks) ? WantedPreloadTasks : currentTaskCount;
            }
        }

        void StartPreloadTasksIfRequired()
        {
            if (IsDisposed)
                return;

            int requiredTasks;
            lock (_workerStartTaskLock)
            {
                // Slots are reserved under the lock before tasks start, so concurrent callers do
                // not start the same slots twice.
                requiredTasks = RequiredPreloadTasks - _startedPreloadTasks;
                if (requiredTasks <= 0)
                    return;
                _startedPreloadTasks += requiredTasks;
            }

            for (var i = 0; i < requiredTasks; i++)
                Task.Run((Func<Task>)PreloadWorkAsync);
        }

        /// <summary>
        /// Each worker runs until it finds itself surplus or the cache disposed, then gives back
        /// its slot.
        /// </summary>
        async Task PreloadWorkAsync()
        {
            while (true)
            {
                lock (_workerStartTaskLock)
                {
                    // A zero count means no slot is reserved for this worker, so it logs and stops
                    // without decrementing.
                    if (_startedPreloadTasks == 0)
                    {
                        TraceLog.Logger.Critical("AsyncResouceCache Preload Task abnormal ended");
                        break;
                    }

                    if (IsDisposed || _startedPreloadTasks > RequiredPreloadTasks)
                    {
                        _startedPreloadTasks--;
                        break;
                    }
                }

                PreloadInfo info = null;
                lock (_preloadQueue)
                {
                    if (_preloadQueue.Count > 0)
                    {
                        info = _preloadQueue.First();
                        _preloadQueue.RemoveAt(0);
                        // The count is raised under the queue lock, so RequiredPreloadTasks always
                        // sees the item either as queued or as being worked on.
                        Interlocked.Increment(ref _workingPreloadTasks);
                    }
                }
                if (info != null)
                {
                    try
                    {
                        Task task = null;
                        lock (_workerStartGetLock)
                        {
                            PreloadInfo p;
                            // The load starts only if this very PreloadInfo is still registered,
                            // which skips requests that were cancelled or replaced; the
                            // synchronous part of GetOrAddInternalAsync, including removal of the
                            // preload entry, runs inside the lock.
                            if (_preloads.TryGetValue(info.Key, out p) && 
                                ReferenceEquals(info, p))
                                task = GetOrAddInternalAsync(info.Key, AsyncResourceCacheFlags.Preload, info.ValidFor, info.Factory);
                        }
                        if (task != null)
                            await task.ConfigureAwait(false);
                    }
                    catch (Exception ex)
                    {
                        // Waiters already received the exception through the completion source;
                        // the worker only logs it and continues.
                        TraceLog.Logger.WithFuncCtx().LogWarning("Preload item '{0}' failed: {1}", info.Key.ToString(), ex);
                    }
                    finally
                    {
                        Interlocked.Decrement(ref _workingPreloadTasks);
                    }
                }

                info = null;
            }
        }
        #endregion

        #region IDisposable

        public bool IsDisposed { get; private set; }

        /// <summary>
        /// Runs only the disposed-flag path, because disposing is false.
        /// </summary>
        ~AsyncResourceCache()
        {
            Dispose(false);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        public void ThrowIfObjIsDisposed()
        {
            if (IsDisposed)
                throw new ObjectDisposedException("ResourceCache");
        }

        protected virtual void Dispose(bool disposing)
        {
            if (IsDisposed)
                return;

            // Clear cancels pending preloads and empties the items; once the flag is set, workers
            // exit on their next loop check.
            if (disposing)
                Clear();

            IsDisposed = true;
        }
        #endregion
    }
}
