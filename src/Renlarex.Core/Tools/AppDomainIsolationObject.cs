/*
 * Runs objects in separate application domains. The factory creates a fresh domain for each proxy
 * request, stores an AppDomainPropertyBag in that domain's data, and then creates the requested
 * type there from its assembly file. The isolated object's constructor runs inside the new domain
 * and reads that bag back to configure tracing and to register an AssemblyResolver whose search
 * path is the factory's resolution path. The bag therefore has to be stored before the instance is
 * created. Disposing the factory unloads every domain it created, and with it every proxy it
 * handed out.
 */
using System;
using System.Collections.Generic;
using System.Globalization;

using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;

using ILogger = Renlarex.Core.Logging.ILogger;

namespace Renlarex.Core.Tools
{
    public abstract class AppDomainIsolationObject : MarshalByRefObject
    {
        #region Private Properties

        private AppDomain Domain { get; set; }

        #endregion Private Properties

        #region Protected Constructor(s)

        protected AppDomainIsolationObject()
            : this(AppDomain.CurrentDomain, true)
        {
        }

        /// <summary>
        /// With autoResolve false the resolver is not registered here, so a subclass has to call
        /// ResolveIsolation itself once Domain is set.
        /// </summary>
        protected AppDomainIsolationObject(AppDomain domain, bool autoResolve)
        {
            Domain = domain;

            if (autoResolve) {
                ResolveIsolation();
            }

            LogInfo(() => string.Format(CultureInfo.InvariantCulture, "AppDomain Isolated Object erzeugt. Type: {0}", GetType().FullName));
        }

        #endregion Constructors

        #region Protected Methods

        protected void ResolveIsolation()
        {
            // Null when no bag was stored in this domain's data. In that case only the resolver,
            // with an empty search path, is registered below.
            var appPropertyBag = AppDomainPropertyBag.FromAppDomainData(Domain);
            var resolver = new AssemblyResolver();

            if ((appPropertyBag != null) && appPropertyBag.ContainsKey("Sage.TraceSource")) {
                SystemDiagnosticsTracing.Initialize(appPropertyBag["Sage.TraceSource"], true);
            }

            if ((appPropertyBag != null) && appPropertyBag.ContainsKey("Sage.TraceETWProviderId")) {
                LogManager.WindowsTracingProviderId = appPropertyBag["Sage.TraceETWProviderId"];
            }

            LogInfo(() => string.Format(CultureInfo.InvariantCulture, "AppDomain Isolated Object wird initialisiert. AppDomain: {0}", Domain.FriendlyName));

            // The bag's indexer yields null for a missing key, so SearchPath may stay empty. The
            // resolver then falls back to the entry or executing assembly's directory.
            if (appPropertyBag != null) {
                // erhalte den Backend Bin Pfad von den App-Domain Attributen
                resolver.SearchPath = appPropertyBag["Sage.AppBinPath"];
            }

            // The handler only runs for assemblies the domain's normal probing cannot find, so
            // files from the bin path are loaded on demand.
            Domain.AssemblyResolve += resolver.Resolve;
        }

        #endregion Protected Methods

        /// <summary>
        /// Erlaubt es das RemotingObjekt für immer am Leben zu lassen.
        /// </summary>
        public override object InitializeLifetimeService()
        {
            // A null lease means the remoting proxy never expires from idle time, so the object
            // lives until its domain is unloaded.
            return null;
        }

        /// <summary>
        /// Unlike the factory's LogInfo, this one always evaluates the message delegate, without
        /// checking the trace level first.
        /// </summary>
        private static void LogInfo(Func<string> writeLog)
        {
            TraceLog.Logger.Information(writeLog());
        }
    }

    /// <summary>
    /// Each GetProxy call creates a new domain; Dispose unloads every domain created by this
    /// factory.
    /// </summary>
    public class AppDomainIsolationObjectFactory<T> : IDisposable where T : class
    {
        readonly string _resolutionpath;
        readonly string _traceSourceName;

        /// <summary>
        /// Holds the domain of the most recent GetProxy call. Older domains move to _earlierDomains
        /// so that Dispose can still unload them.
        /// </summary>
        private AppDomain _appDomain;
        private readonly List<AppDomain> _earlierDomains = new List<AppDomain>();

        public AppDomainIsolationObjectFactory(string resolutionpath)
            : this(resolutionpath, null)
        {
            _resolutionpath = resolutionpath;
        }

        public AppDomainIsolationObjectFactory(string resolutionpath, string traceSourceName)
        {
            _resolutionpath = resolutionpath;
            _traceSourceName = traceSourceName;
        }

        public T GetProxy(string typeName)
        {
            return GetProxy(ReflectionHelper.TryCreateType(typeName), null);
        }

        public T GetProxy(Type type)
        {
            return GetProxy(type, null);
        }

        public T GetProxy(Type type, object[] args)
        {
            if (type == null) {
                throw new ArgumentNullException("type");
            }

            LogInfo(() => string.Format(CultureInfo.InvariantCulture, "IsolationObjectDomain für den Type '{0}' wird erzeugt...", type.FullName));

            // Earlier proxies stay usable because their domain is only queued here, not unloaded.
            if (_appDomain != null) {
                _earlierDomains.Add(_appDomain);
            }

            var domainid = Guid.NewGuid().ToString();
            _appDomain = AppDomain.CreateDomain(string.Format("IsolationObjectDomain {0}", domainid), AppDomain.CurrentDomain.Evidence);

            // Threads in the new domain get a WindowsPrincipal built from their current Windows
            // identity.
            _appDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal);

            LogInfo(() => string.Format(CultureInfo.InvariantCulture, "IsolationObjectDomain ist erzeugt: {0}", _appDomain.FriendlyName));

            var propBag = new AppDomainPropertyBag();
            // ResolveIsolation reads this key inside the new domain as the resolver's search path.
            // The ETW provider id is passed along so tracing in the child domain uses the same
            // provider.
            propBag[AppDomainPropertyBag.AppDomainPropertyAppBinPath] = _resolutionpath;

            propBag["Sage.TraceETWProviderId"] = LogManager.WindowsTracingProviderId;

            if (!string.IsNullOrEmpty(_traceSourceName)) {
                propBag[AppDomainPropertyBag.AppDomainTraceSource] = _traceSourceName;
            }

            // This has to happen before CreateInstance below, because the isolated object's
            // constructor reads the bag while it is being constructed.
            AppDomainPropertyBag.ToAppDomainData(propBag, _appDomain);

            var assemblyFile = System.Reflection.Assembly.GetAssembly(type).Location;

            // The new domain loads the type by file path, so a type whose assembly has no file
            // location, such as one loaded from bytes, cannot be isolated.
            if (string.IsNullOrEmpty(assemblyFile)) {
                throw new ArgumentNullException();
            }
            LogInfo(() => string.Format(CultureInfo.InvariantCulture, "Instanz wird erzeugt. Type: {0}; File: {1}.", type.Name, assemblyFile));

            return CreateInstance(assemblyFile, type.FullName, args);
        }

        private T CreateInstance(string filename, string typename, object[] args)
        {
            // Null or empty args use the parameterless constructor. Otherwise the constructor
            // matching args is chosen, and the type name is looked up without regard to case.
            if (args == null || args.Length < 1)
            {
                return (T)_appDomain.CreateInstanceFromAndUnwrap(filename, typename);
            }

            return (T)_appDomain.CreateInstanceFromAndUnwrap(filename, typename, true, System.Reflection.BindingFlags.Default, null, args, null, null);
        }

        public void Dispose()
        {
            // Domains that refuse to unload are skipped silently, so the remaining ones still get
            // unloaded.
            foreach (var domain in _earlierDomains) {
                try {
                    AppDomain.Unload(domain);
                } catch (CannotUnloadAppDomainException) {
                }
            }
            _earlierDomains.Clear();

            if (_appDomain == null) {
                return;
            }

            try {
                LogInfo(() => string.Format(CultureInfo.InvariantCulture, "IsolationObjectDomain wird entladen: {0}", _appDomain.FriendlyName));
                AppDomain.Unload(_appDomain);
            } catch (CannotUnloadAppDomainException) {
            }

            _appDomain = null;
        }

        #region Logging

        static readonly ILogger Log = TraceLog.Logger;

        private static void LogInfo(Func<string> writeLog)
        {
            if (Log.ShouldTrace(LoggingLevel.Information)) {
                Log.Information(writeLog());
            }
        }

        #endregion Logging
    }
}
