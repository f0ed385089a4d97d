namespace Renlarex.Shared.ControlCenter.SDataClient
{
    using System;
    using System.Threading;
    using System.Threading.Tasks;
    using JetBrains.Annotations;
    using Renlarex.Core.Expressions;
    using Renlarex.Core.Tools;
    using Renlarex.Shared.RealTimeData.Common;

    /// <summary>
    /// Bietet die Möglichkeit auf eine DialogReference zu zugreifen. Im Normalfall wird jeder
    /// Zugriff durchgereicht. Kann von einer abgeleiteten Klasse für ein Caching genutzt werden.
    /// </summary>
    /// <seealso cref="Renlarex.Shared.ControlCenter.SDataClient.IDataReferenceHandler" />
    public class DataReferenceHandler : IDataReferenceHandler
    {
        /// <summary>
        /// Called again on every request, so each backend call gets the context current at that
        /// moment rather than one captured at construction.
        /// </summary>
        private readonly Func<ApplicationContext> _getContext;
        private readonly IRealTimeDataCore       _core;

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="DataReferenceHandler"/>-Klasse.
        /// </summary>
        /// <param name="getContext">Callback für das aktuelle <see cref="ApplicationContext"/>.</param>
        /// <param name="core">Das Core-Objekt zur Kommunikation mit dem Server-Backend.</param>
        /// <exception cref="ArgumentNullException">Wenn ein Argument null ist.</exception>
        public DataReferenceHandler([NotNull] Func<ApplicationContext> getContext, [NotNull] IRealTimeDataCore core)
        {
            if (getContext == null) throw new ArgumentNullException(nameof(getContext));
            if (core == null) throw new ArgumentNullException(nameof(core));

            this._getContext = getContext;
            this._core       = core;
        }

        /// <summary>
        /// Anzahl der Loader im Hintergrund. Ohne Caching immer 0.
        /// </summary>
        public int WorkerTasks
        {
            get
            {
                // No background loaders exist without caching, so this is always 0 and the setter
                // ignores any value.
                return 0;
            }

            set
            {
            }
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
            // Blocking wrapper over GetDataAsync; the same arguments are passed through unchanged.
            return TaskHelper.RunSync(() => GetDataAsync(dataReference, partContext, expression, ignoreCacheTimeout));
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
            if (dataReference == null) throw new ArgumentNullException(nameof(dataReference));

            // The context is fetched per call before the optional part override is applied to it.
            ApplicationContext context = this._getContext();
            // A null or empty partContext leaves the context as the callback returned it.
            if (!string.IsNullOrEmpty(partContext))
            {
                context.PartContext = partContext;
                // A new part starts with an empty SubContext instead of keeping the one the
                // context already had.
                context.SubContext  = string.Empty;
            }

            // The backend resolves the source by KeyValue; the request runs with no cancellation.
            return this._core.GetDataFromDataReferenceAsync(dataReference.KeyValue, context, expression, CancellationToken.None);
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
        }

        /// <summary>
        /// Löscht den Cache.
        /// </summary>
        public void ClearDialogCache()
        {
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
        /// Finalizes an instance of the <see cref="DataReferenceHandler"/> class.
        /// </summary>
        ~DataReferenceHandler()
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
                throw new ObjectDisposedException(nameof(DataReferenceHandler));
            }
        }

        /// <summary>
        /// Overridable dispose method.
        /// </summary>
        /// <param name="disposing">Indicates whether disposing should be done.</param>
        protected virtual void Dispose(bool disposing)
        {
            // Repeated calls return here, so disposing twice is harmless.
            if (this.IsDisposed)
            {
                return;
            }

            // This class holds nothing to release, so disposing only sets the flag that
            // ThrowIfObjIsDisposed checks.
            this.IsDisposed = true;
        }
        #endregion
    }
}
