namespace Renlarex.Shared.ControlCenter.SDataClient
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;
    using JetBrains.Annotations;
    using Renlarex.Core.Caching;
    using Renlarex.Core.Expressions;
    using Renlarex.Core.Tools;
    using Renlarex.Shared.RealTimeData.Common;

    /// <summary>
    /// Bietet die Möglichkeit auf eine DialogReference zu zugreifen. Implementiert ein Caching.
    /// </summary>
    /// <seealso cref="Renlarex.Shared.ControlCenter.SDataClient.IDataReferenceHandler" />
    public class CachedDataReferenceHandler : IDataReferenceHandler
    {
        /// <summary>
        /// Does every actual fetch: filtered requests go straight to it, and it is the loader that
        /// fills the cache for unfiltered ones.
        /// </summary>
        [NotNull]
        private readonly IDataReferenceHandler _implementation;

        // Ein Timeout in dem die Daten aus dem Cache geholt werden können egal ob noch gültig oder nicht.
        // Entweder weil sie noch nicht abgelaufen sind, zum anderen weil noch ein Hintergrund-Fetch läuft, dann
        // kommen die alten Daten aus dem Cache.
        private readonly TimeSpan _shortCacheTime;

        /// <summary>
        /// Maximale Anzahl an Loadern die Parallel den Preloader im Hintergrund abarbeiten.
        /// Kann auch zur Laufzeit noch angepasst werden.
        /// </summary>
        public int WorkerTasks
        {
            get
            {
                // Passed through to the cache, so a change at runtime takes effect there directly.
                return this._cache.WantedPreloadTasks;
            }

            set
            {
                this._cache.WantedPreloadTasks = value;
            }
        }

        /// <summary>
        /// Cache der Datenreferenzen.
        /// </summary>
        [NotNull]
        private readonly AsyncResourceCache<string, RowSet> _cache = new AsyncResourceCache<string, RowSet>();

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="CachedDataReferenceHandler"/>-Klasse.
        /// </summary>
        /// <param name="implementation">Die eigentliche Implementation die benutzt wird.</param>
        /// <param name="shortCacheTime">Zeit wie lange Daten noch benutzt werden dürfen.</param>
        /// <exception cref="ArgumentNullException">Wenn ein Argument null ist.</exception>
        public CachedDataReferenceHandler([NotNull] IDataReferenceHandler implementation, TimeSpan shortCacheTime)
        {
            if (implementation == null) throw new ArgumentNullException(nameof(implementation));

            this._implementation  = implementation;
            this._shortCacheTime  = shortCacheTime;
            // Default of two parallel preload loaders until a caller sets another value.
            this.WorkerTasks = 2;
        }

        /// <summary>
        /// Erzwingt die Datenladung der spezifizierten Datenreferenz im Hintergrund.
        /// </summary>
        /// <param name="dataReference">Die zu ladende Datenreferenz.</param>
        /// <param name="partContext">Ein optionaler PartContext.</param>
        /// <param name="expression">The expression to use.</param>
        /// <param name="ignoreCacheTimeout">Gibt an ob auch die kurze gecachte Version benutzt werden darf, falls keine Suche vorliegt.</param>
        /// <returns>Das Rohdatenset.</returns>
        public RowSet GetData(DataReference dataReference, string partContext, IExpression expression, bool ignoreCacheTimeout)
        {
            // The synchronous path marks itself with syncRun true, which adds DontSearchNext to
            // the cache flags.
            return TaskHelper.RunSync(() => this.GetDataAsync(dataReference, partContext, expression, ignoreCacheTimeout, true));
        }

        /// <summary>
        /// Erzwingt die Datenladung der spezifizierten Datenreferenz im Hintergrund.
        /// </summary>
        /// <param name="dataReference">Die zu ladende Datenreferenz.</param>
        /// <param name="partContext">Ein optionaler PartContext.</param>
        /// <param name="expression">The expression to use.</param>
        /// <param name="forceUseCache">Gibt an ob auch die kurze gecachte Version benutzt werden darf, falls keine Suche vorliegt.</param>
        /// <returns>Das Rohdatenset.</returns>
        public Task<RowSet> GetDataAsync(DataReference dataReference, string partContext, IExpression expression, bool forceUseCache)
        {
            // The asynchronous path never sets DontSearchNext.
            return this.GetDataAsync(dataReference, partContext, expression, forceUseCache, false);
        }

        /// <summary>
        /// Lädt die angeforderten Daten im Hintergrund vor. Sollten die Daten bei einem
        /// nachfolgenden Aufruf verlangt werden, stehen diese dann direkt zu Verfügung.
        /// </summary>
        /// <param name="dataReference">Die zu ladende Datenreferenz.</param>
        /// <param name="partContext">Ein optionaler PartContext.</param>
        /// <param name="expression">The expression to use.</param>
        public void Preload(DataReference dataReference, string partContext, IExpression expression)
        {
            // Only unfiltered requests are cached, matching GetDataAsync; a filtered preload is
            // handed to the wrapped handler.
            if (expression == null)
            {
                // Uses the same key and lifetime as GetDataAsync, so a later unfiltered call for
                // this source and part finds the preloaded entry.
                this._cache.Preload(GetKey(dataReference, partContext), this._shortCacheTime, (k) => this._implementation.GetDataAsync(dataReference, partContext, null, false));
            }
            else
            {
                this._implementation.Preload(dataReference, partContext, expression);
            }
        }

        /// <summary>
        /// Löscht den Cache.
        /// </summary>
        public void ClearDialogCache()
        {
            // Empties every cached source.
            this._cache.Clear();
        }

        private Task<RowSet> GetDataAsync([NotNull] DataReference dataReference, string partContext, IExpression expression, bool forceUseCache, bool syncRun)
        {
            if (dataReference == null) throw new ArgumentNullException(nameof(dataReference));

            // Runs the body without the caller's synchronization context, so its continuations do
            // not need the context that GetData blocks through RunSync.
            return TaskHelper.RunWithoutSynchronizationContext(() => {
                if (expression == null)
                {
                    // Flags combine: a synchronous call with forceUseCache true gives
                    // DontSearchNext | FetchInBackgroundIfNeeded; an asynchronous call with false
                    // gives None.
                    return this._cache.GetOrAddAsync(
                        GetKey(dataReference, partContext),
                        (syncRun ? AsyncResourceCacheFlags.DontSearchNext : AsyncResourceCacheFlags.None) | (forceUseCache ? AsyncResourceCacheFlags.FetchInBackgroundIfNeeded : AsyncResourceCacheFlags.None),
                        this._shortCacheTime,
                        (k) => this._implementation.GetDataAsync(dataReference, partContext, null, forceUseCache));
                }
                else
                {
                    // The cache key holds no filter, so two different filters would share one
                    // entry; filtered requests therefore always reach the wrapped handler.
                    return this._implementation.GetDataAsync(dataReference, partContext, expression, forceUseCache);
                }
            });

        }

        /// <summary>
        /// Builds the cache key from KeyValue and the part; for example KeyValue "Sales" with part
        /// "North" gives "Sales;;;North", while a null, empty or whitespace part gives just
        /// "Sales".
        /// </summary>
        private static string GetKey(DataReference dataReference, string partContext)
        {
            string key = dataReference.KeyValue;
            if (!string.IsNullOrWhiteSpace(partContext))
            {
                key += ";;;" + partContext;
            }
            return key;
        }

        #region Dispose
        /// <summary>
        /// Gets a value indicating whether this instance is disposed.
        /// </summary>
        /// <value><c>true</c> if this instance is disposed; otherwise, <c>false</c>.</value>
        public bool IsDisposed
        {
            get;
            private set;
        }

        /// <summary>
        /// Finalizes an instance of the <see cref="CachedDataReferenceHandler"/> class.
        /// </summary>
        ~CachedDataReferenceHandler()
        {
            // Finalizer path: disposing is false.
            this.Dispose(false);
        }

        /// <summary>
        /// Dispose object.
        /// </summary>
        public void Dispose()
        {
            this.Dispose(true);
            // Dispose already ran, so the finalizer would add nothing.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Throws if object is disposed.
        /// </summary>
        [System.Diagnostics.DebuggerHidden]
        [System.Diagnostics.DebuggerStepThrough]
        public void ThrowIfObjIsDisposed()
        {
            if (this.IsDisposed)
            {
                throw new ObjectDisposedException(nameof(CachedDataReferenceHandler));
            }
        }

        /// <summary>
        /// Overridable dispose method.
        /// </summary>
        /// <param name="disposing">Indicates whether disposing should be done.</param>
        protected virtual void Dispose(bool disposing)
        {
            // Repeated calls return here, so the cache is disposed only once.
            if (this.IsDisposed)
            {
                return;
            }

            // Only the cache is owned and released here; the wrapped handler is not disposed by
            // this class.
            this._cache.Dispose();

            this.IsDisposed = true;
        }
        #endregion
    }
}
