/*
 * Answers AssemblyResolve events by loading the requested assembly's DLL from a single search
 * directory. Each loaded Assembly is cached by its file path, so later requests for the same file
 * reuse it. Every failure is logged and turned into a null result, which leaves the runtime to
 * report the load failure itself.
 */
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Reflection;

using Renlarex.Core.Logging;

using ILogger = Renlarex.Core.Logging.ILogger;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Implementiert den Zugriff auf die Bin Assemblies.
    /// </summary>
    [Serializable]
    public class AssemblyResolver
    {
        #region Logging

        private ILogger _logger;

        private ILogger Logger
        {
            // The logger is created on first use, so constructing a resolver does no logging
            // setup.
            get { return _logger ?? (_logger = TraceLog.Logger.InContext("Tools")); }
        }

        #endregion Logging

        #region Constructors

        /// <summary>
        /// Standard-Konstruktor
        /// </summary>
        public AssemblyResolver()
        {
        }

        /// <summary>
        /// Parametrisierter Konstruktor, der den Suchpfad angibt.
        /// </summary>
        /// <param name="searchPath"></param>
        public AssemblyResolver(string searchPath)
        {
            SearchPath = searchPath;
        }

        #endregion Constructors

        #region Public Properties

        /// <summary>
        /// Gibt den Suchpfad für die Assemblies an.
        /// </summary>
        public string SearchPath { get; set; }

        #endregion Public Properties

        #region Public Methods

        /// <summary>
        /// Hier werden die Assemblies aufgelöst und zurückgegeben.
        /// </summary>
        public Assembly Resolve(object sender, ResolveEventArgs args)
        {
            var searchPath = SearchPath;

            try {
                if (string.IsNullOrEmpty(searchPath)) {
                    // An empty SearchPath falls back to the entry assembly's directory, or to this
                    // assembly's directory when there is no entry assembly.
                    searchPath = Path.GetDirectoryName((Assembly.GetEntryAssembly() ?? Assembly.GetExecutingAssembly()).Location);
                }

                if (string.IsNullOrEmpty(searchPath)) {
                    throw new Exception("Path to shared libraries not found.");
                }

                var assemblyName = args.Name.Split(',');

                // Names containing this text are declined at once, before any file lookup.
                if (assemblyName[0].Contains("Stimulsoft.Dashboard")) {
                    return null;
                }
                var assemblyFile = Path.Combine(searchPath, assemblyName[0] + ".dll");

                if (!File.Exists(assemblyFile)) {
                    // Missing serializer and satellite resource assemblies are ordinary lookups,
                    // so they return null without being logged as errors.
                    if (assemblyName[0].EndsWith(".XmlSerializers", StringComparison.OrdinalIgnoreCase)) {
                        return null;
                    }

                    if (assemblyName[0].EndsWith(".resources", StringComparison.OrdinalIgnoreCase)) {
                        return null;
                    }

                    throw new Exception("Assembly " + assemblyFile + " not found.");
                }

                // Under concurrent calls GetOrAdd may run the loader more than once, but only one
                // Assembly is stored for each path.
                return _resorvedAssemblies.GetOrAdd(assemblyFile, path =>
                  {
                      Logger.LogVerbose("Assembly '{0}' resolved '{1}'", args.Name, path);

                      return Assembly.LoadFrom(path);
                  });
            } catch (Exception ex) {
                Logger.Error("Fehler beim Laden eines Assemblies: " + ex);
                return null;
            }
        }

        #endregion Public Methods

        /// <summary>
        /// Keyed by full file path, so requests whose names differ only in version or culture map
        /// to the same cached Assembly.
        /// </summary>
        private readonly ConcurrentDictionary<string, Assembly> _resorvedAssemblies = new ConcurrentDictionary<string, Assembly>();
    }
}
