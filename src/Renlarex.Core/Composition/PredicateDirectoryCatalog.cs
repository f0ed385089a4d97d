#region

using System;
using System.Collections.Generic;
using System.ComponentModel.Composition.Hosting;
using System.ComponentModel.Composition.Primitives;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Text.RegularExpressions;
using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Core.Composition
{
    /// <summary>
    ///     Represents a MEF catalog in a given directory tree, comparing each filename with a predicate.
    /// </summary>
    public class PredicateDirectoryCatalog : ComposablePartCatalog, ICatalogLoadErrorProvider
    {
        /// <summary>
        /// Every assembly that is found ends up in this one aggregate. Parts and Catalogs both
        /// forward to it.
        /// </summary>
        private readonly AggregateCatalog _internalCatalog;
        private readonly bool _ignoreLoadErrors;

        /// <summary>
        /// Erzeugt eine neue Instanz der <see cref="PredicateDirectoryCatalog"/> Klasse.
        /// </summary>
        /// <param name="rootDirectory">The root directory.</param>
        /// <param name="matchFilename">The match filename.</param>
        public PredicateDirectoryCatalog(string rootDirectory, Func<string, bool> matchFilename)
            : this(rootDirectory, true, matchFilename) { }

        /// <summary>
        /// Erzeugt eine neue Instanz der <see cref="PredicateDirectoryCatalog" />  Klasse.
        /// </summary>
        /// <param name="rootDirectory">The root directory.</param>
        /// <param name="ignoreLoadErrors">if set to <c>true</c>, load errors of the detected dlls will be ignored.</param>
        /// <param name="matchFilename">The match filename.</param>
        public PredicateDirectoryCatalog(string rootDirectory, bool ignoreLoadErrors, Func<string, bool> matchFilename)
        {
            // This must be set before CreateCatalogs runs, because that method reads it to choose
            // between the plain path and the checked path.
            _ignoreLoadErrors = ignoreLoadErrors;
            _internalCatalog = new AggregateCatalog(CreateCatalogs(rootDirectory, matchFilename));
        }

        /// <summary>
        /// Gets the part definitions that are contained in the catalog.
        /// </summary>
        /// <returns>
        /// The <see cref="T:System.ComponentModel.Composition.Primitives.ComposablePartDefinition" /> contained in the catalog.
        /// </returns>
        public override IQueryable<ComposablePartDefinition> Parts => _internalCatalog.Parts;

        /// <summary>
        ///     Gets a collection of catalogs whose inner-most composable parts are available to satisfy import
        ///     requirements.
        /// </summary>
        /// <returns>
        ///     A collection of <see cref="T:System.ComponentModel.Composition.Primitives.ComposablePartCatalog" />
        ///     objects.
        /// </returns>
        public ICollection<ComposablePartCatalog> Catalogs => _internalCatalog.Catalogs;

        /// <summary>
        ///     Gets all errors that occured during load.
        /// </summary>
        /// <value>
        ///     The load errors.
        /// </value>
        public string LoadErrors { get; private set; }

        /// <summary>
        ///     Gets a value indicating whether this instance has load errors.
        /// </summary>
        /// <value>
        ///     <c>true</c> if this instance has errors; otherwise, <c>false</c>.
        /// </value>
        public bool HasErrors { get; private set; }

        /// <summary>
        /// Creates a predicate matching file names that contain the pattern.
        /// </summary>
        /// <param name="pattern">The pattern that the file name must contain.</param>
        /// <returns>
        /// A predicate for use in PredictateDirectoryCatalog.
        /// </returns>
        public static Func<string, bool> FileNameContains(string pattern)
            => item => !string.IsNullOrWhiteSpace(item) && Path.GetFileName(item).IndexOf(pattern, StringComparison.OrdinalIgnoreCase) >= 0;

        /// <summary>
        /// Creates a predicate matching file names against the regular expression.
        /// </summary>
        /// <param name="expression">The regular expression the file name must match.</param>
        /// <returns>
        /// A predicate for use in PredictateDirectoryCatalog.
        /// </returns>
        public static Func<string, bool> FileNameMatches(Regex expression)
            => item => !string.IsNullOrWhiteSpace(item) && expression.Match(Path.GetFileName(item)).Success;

        /// <summary>
        ///     Gets the catalogs.
        /// </summary>
        /// <param name="rootDirectory">The root directory.</param>
        /// <param name="matchFilename">The match filename predicate.</param>
        /// <returns></returns>
        private IEnumerable<ComposablePartCatalog> CreateCatalogs(string rootDirectory, Func<string, bool> matchFilename)
        {
            // A null predicate gives an empty catalog instead of throwing.
            if (matchFilename == null) return Enumerable.Empty<ComposablePartCatalog>();
            // Only DLL files directly in the root directory are listed, not subdirectories.
            // ToArray fixes the file list at construction time.
            string[] filesToLoad =
                Directory.EnumerateFiles(DirectoryHelper.GetDirectory(rootDirectory), "*.dll").Where(matchFilename).ToArray();
            // Without error tolerance, each AssemblyCatalog is built as the aggregate consumes the
            // sequence, and any load exception goes straight to the caller.
            if (!_ignoreLoadErrors)
                return filesToLoad.Select(filename => new AssemblyCatalog(filename));
            var catalogs = new List<ComposablePartCatalog>();
            foreach (string filename in filesToLoad)
            {
                try
                {
                    var catalog = new AssemblyCatalog(filename);
                    // Reading Parts forces the assembly's types to be reflected now. A
                    // ReflectionTypeLoadException is then raised inside this try instead of later,
                    // when the aggregate is queried.
                    _ = catalog.Parts;
                    catalogs.Add(catalog);
                }
                catch (ReflectionTypeLoadException ex)
                {
                    // The message names the file and then lists each loader exception message on
                    // its own line.
                    var errBuilder = new StringBuilder();
                    errBuilder.AppendFormat("Fehler beim Laden des Assemblies {0}: ", filename);
                    foreach (Exception loadEx in ex.LoaderExceptions)
                    {
                        errBuilder.AppendLine(loadEx.Message);
                    }
                    // Each failing file overwrites this text, so LoadErrors holds the message of
                    // the last assembly that failed.
                    LoadErrors = errBuilder.ToString();
                    HasErrors = true;
                }
                catch (BadImageFormatException)
                {
                    // Files with a .dll extension that are not loadable assemblies are skipped
                    // without being recorded in LoadErrors or HasErrors.
                    continue;
                }
            }
            return catalogs;
        }
    }
}
