using System;
using System.Collections.Concurrent;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Resources;
using System.Threading;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Provides a NLS Resource Manager.
    /// </summary>
    public class NlsResourceManager : ResourceManager
    {
        /// <summary>
        /// Returns a NLS postfix for a specified culture.
        /// </summary>
        /// <param name="culture">The requested culture.</param>
        /// <returns>The language Nls identifier for certain languages as provided by SAS and ASA.</returns>
        public static string NlsLanguageId(CultureInfo culture)
        {
            // The fallback is the thread's CurrentCulture, not CurrentUICulture.
            if (culture == null)
                culture = Thread.CurrentThread.CurrentCulture;

            // LCID % 1024 keeps the low ten bits, so LCIDs that differ only above them share one
            // file. For example, 1033 and 2057 both give "09". The format pads to at least two
            // digits.
            string id = "" + (culture.LCID % 1024).ToString("00", CultureInfo.InvariantCulture);

            // An id of "07" gives no suffix, so that culture's file is the bare assembly name plus
            // ".NLS".
            return string.Compare(id, "07", StringComparison.OrdinalIgnoreCase) == 0 ? string.Empty : id;
        }

        /// <summary>
        /// Checks whether a resource file exists for a specified culture.
        /// </summary>
        /// <param name="nlsPath">Path to the nls resources.</param>
        /// <param name="assembly">Main assembly.</param>
        /// <param name="culture">Requested culture.</param>
        /// <returns>True: The NLS file for the requested culture exists. False; Resource files for the requested culture does not exist.</returns>
        public static bool NlsFileExists(string nlsPath, Assembly assembly, CultureInfo culture)
        {
            // A null or empty path returns false before Path.Combine is reached, where a null path
            // would throw.
            return (!string.IsNullOrEmpty(nlsPath) && File.Exists(NlsFullFileName(nlsPath, assembly, culture)));
        }

        /// <summary>
        /// Returns the full path of the requested resource file.
        /// </summary>
        /// <param name="nlsPath">Path to the nls resources.</param>
        /// <param name="assembly">Main assembly.</param>
        /// <param name="culture">Requested culture.</param>
        /// <returns>Full path to the nls resource file.</returns>
        public static string NlsFullFileName(string nlsPath, Assembly assembly, CultureInfo culture)
        {
            return Path.Combine(nlsPath, NlsFileName(assembly, culture));
        }


        /// <summary>
        /// Returns the file name of the requested NLS resource file.
        /// </summary>
        /// <param name="assembly">Main assembly.</param>
        /// <param name="culture">Requested culture.</param>
        /// <returns>The base file name (without path) of the nls resource file.</returns>
        public static string NlsFileName(Assembly assembly, CultureInfo culture)
        {
            if (assembly == null)
                throw new ArgumentNullException("assembly");

            // Only the simple name before the first comma of FullName is used. For example,
            // "MyLib, Version=…" with LCID 1033 gives "MyLib09.NLS".
            return (assembly.FullName.Contains(",") ? assembly.FullName.Substring(0, assembly.FullName.IndexOf(",", StringComparison.CurrentCulture)) : assembly.FullName) + NlsLanguageId(culture) + ".NLS";
        }


        /// <summary>
        /// Holds one set per culture name, compared case-insensitively. Entries are never removed,
        /// so a file that is added or edited after its first lookup is not reread. A file that
        /// could not be read stays cached as an empty set.
        /// </summary>
        private readonly ConcurrentDictionary<string, ResourceSet> _resourceSets = new ConcurrentDictionary<string, ResourceSet>(StringComparer.OrdinalIgnoreCase);


        /// <summary>
        /// Initializes a new instance of the <see cref="NlsResourceManager"/> class.
        /// </summary>
        /// <param name="nlsPath">Path to the nls resources.</param>
        /// <param name="assembly">Main assembly.</param>
        public NlsResourceManager(string nlsPath, Assembly assembly)
        {
            NlsPath = nlsPath;
            ResourceAssembly = assembly;
        }


        /// <summary>
        /// The main assembly than should contain the nls resources.
        /// </summary>
        public Assembly ResourceAssembly { get; private set; }

        /// <summary>
        /// Path where nls resources are located.
        /// </summary>
        /// <remarks>
        /// The nls resource files must be stored in the following path: NLS\[Main Assembly Name] where
        /// [Main Assembly Name] excludes the file extension. Thus, NLS.DLL resource files should be stored in NLS\NLS.
        /// </remarks>
        public string NlsPath { get; private set; }


        /// <summary>
        /// <see cref="System.Resources.ResourceManager.InternalGetResourceSet"/>
        /// </summary>
        /// <param name="culture"></param>
        /// <param name="createIfNotExists"></param>
        /// <param name="tryParents"></param>
        /// <returns></returns>
        /// <inheritdoc cref="System.Resources.ResourceManager.InternalGetResourceSet"/>
        protected override ResourceSet InternalGetResourceSet(CultureInfo culture, bool createIfNotExists, bool tryParents)
        {
            // The culture that ResourceManager passes in is replaced by
            // Localization.RequestedCulture when NLS is enabled and a culture is requested.
            // createIfNotExists and tryParents are not consulted, and a set is always created.
            var requestedCulture = GetRequestedCulture(culture);
            // Under contention GetOrAdd may run the factory more than once. Only one of the
            // resulting sets is stored, and the others are discarded.
            return _resourceSets.GetOrAdd(requestedCulture.Name, cultureName => new NlsResourceSet(GetResourceFileName(requestedCulture)));
        }

        /// <summary>
        /// <see cref="ResourceManager.GetResourceFileName"/>
        /// </summary>
        /// <param name="culture"></param>
        /// <returns></returns>
        /// <inheritdoc cref="ResourceManager.GetResourceFileName"/>
        protected override string GetResourceFileName(CultureInfo culture)
        {
            return NlsFullFileName(NlsPath, ResourceAssembly, culture);
        }

        private static CultureInfo GetRequestedCulture(CultureInfo resourceCulture)
        {
            if (Localization.UseNlsResource && Localization.RequestedCulture != null)
            {
                return Localization.RequestedCulture;
            }
            return resourceCulture;
        }
    }
}
