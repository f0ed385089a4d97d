namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.IO;
    using System.Reflection;

    using Renlarex.Core.Logging;
    using Renlarex.Shared.RealTimeData.Common.Properties;

    /// <summary>
    /// Factory class to load the data core
    /// </summary>
    /// <remarks>
    /// The core loaded by this class will be either
    /// <c>RealTimeData.Server.DataCore</c> or
    /// <c>RealTimeData.Client.ClientCore</c> at runtime since the assemblies
    /// are not both allowed to be referenced at compile time (architecture).
    /// </remarks>
    public class CoreFactory
    {
        /// <summary>
        /// The static lock object
        /// </summary>
        private static readonly object _lockObject = new object();

        /// <summary>
        /// The core instance if client is requested
        /// </summary>
        private static IRealTimeDataCore _coreInstance;

        /// <summary>
        /// The cached server core type.
        /// </summary>
        private static Type _serverCoreType;

        /// <summary>
        /// Loads the DataCore assebly and returns the instance of the server core.
        /// </summary>
        /// <returns>
        /// The server the <see cref="IRealTimeDataCore"/>.
        /// </returns>
        public static IRealTimeDataCore GetServerCore()
        {
            // Any load or creation failure is logged and turned into a null result, so callers
            // must check for null.
            try
            {
                // The type is read once into a local so a concurrent reset of the field cannot
                // null it between the check and its use. Loading is not locked, so two threads may
                // both load the type the first time.
                var serverCoreType = _serverCoreType;
                if (serverCoreType == null)
                {
                    var asseblyLocation = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                    // GetDirectoryName can return null, for example for a root path. In that case
                    // nothing is loaded and the method returns null.
                    if (asseblyLocation != null)
                    {
                        var dataCoreLocation = Path.Combine(
                            asseblyLocation,
                            Settings.Default.ServerCoreAssembly);
                        var dataCoreClass = Settings.Default.ServerCoreClass;
                        // GetType returns null when the class name is not found. The null is
                        // cached, and the next call retries the load.
                        serverCoreType = Assembly.LoadFrom(dataCoreLocation).GetType(dataCoreClass);
                        // Only the type is cached. Every call builds a new server core instance.
                        _serverCoreType = serverCoreType;
                    }
                }

                if (serverCoreType != null)
                {
                    // Returns null if the created object does not implement IRealTimeDataCore.
                    return Activator.CreateInstance(serverCoreType) as IRealTimeDataCore;
                }
            }
            catch (Exception ex)
            {
                // The cached type is cleared so the next call retries the load from the start.
                _serverCoreType = null;
                TraceLog.Logger.LogError(ex);
            }

            return null;
        }

        /// <summary>
        /// Loads the ClientCore assebly and returns the instance of the client core.
        /// </summary>
        /// <returns>
        /// The client server the <see cref="IRealTimeDataCore"/>.
        /// </returns>
        public static IRealTimeDataCore GetClientCore()
        {
            // Double-checked locking: the outer check skips the lock once the client core exists,
            // and the inner check stops two threads from both creating it.
            if (_coreInstance == null)
            {
                lock (_lockObject)
                {
                    if (_coreInstance == null)
                    {
                        try
                        {
                            var assemblyLocation = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
                            if (assemblyLocation != null)
                            {
                                var clientCoreLocation = Path.Combine(
                                    assemblyLocation,
                                    Settings.Default.ClientCoreAssembly);
                                var clientClass = Settings.Default.ClientCoreClass;
                                // If GetType finds no class, CreateInstance throws, the catch logs
                                // the error, and _coreInstance stays null. A failed load is
                                // retried on the next call.
                                _coreInstance = Activator.CreateInstance(
                                    Assembly.LoadFrom(clientCoreLocation).GetType(clientClass)) as
                                                IRealTimeDataCore;
                            }
                        }
                        catch (Exception ex)
                        {
                            TraceLog.Logger.LogError(ex);
                        }
                    }
                }
            }

            return _coreInstance;
        }

        /// <summary>
        /// Gets the client core.
        /// </summary>
        /// <returns>
        /// The client <see cref="IRealTimeDataCore"/>.
        /// </returns>
        public static IRealTimeDataCore GetCore()
        {
            // Always gives the client core, never the server core.
            return GetClientCore();
        }
    }
}
