/*
 * Serves string resources from plain-text .NLS files in a given directory instead of from embedded
 * resources. The file name is the assembly's simple name, a two-digit language id taken from the
 * culture's LCID, and ".NLS". InternalGetResourceSet keeps one NlsResourceSet per culture name in
 * the base class's ResourceSets table and builds each set from GetResourceFileName.
 * ResourceManagerFactory uses the static helpers to check that a file exists before it picks this
 * manager.
 */
using System;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Resources;
using System.Threading;

namespace Renlarex.OfficeLine.Shared.Resources
{
    public class NlsResourceManager : ResourceManager
    {
        private readonly string _nlsPath;
        private readonly Assembly _assembly;

        public static string NlsLanguageId(CultureInfo culture)
        {
            // Culture hat immer einen Wert
            if (culture == null)
                culture = Thread.CurrentThread.CurrentCulture;

            // LCID % 1024 keeps only the primary language part. For example, de-DE (1031) gives 7,
            // so "07", which is turned into the empty string below. en-US (1033) gives 9, so "09".
            string nlsLanguageId = (culture.LCID % 1024).ToString("00", CultureInfo.InvariantCulture);

            // da .NET culture immer auch .NLS culture beinhaltet, ist DE den leeren String verwenden
            if (String.Compare(nlsLanguageId, "07", StringComparison.OrdinalIgnoreCase) == 0)
                return String.Empty;

            return nlsLanguageId;
        }

        public static bool NlsFileExists(string nlsPath, Assembly assembly, CultureInfo culture)
        {
            return File.Exists(NlsFullFileName(nlsPath, assembly, culture));
        }

        public static string NlsFullFileName(string nlsPath, Assembly assembly, CultureInfo culture)
        {
            return Path.Combine(nlsPath, NlsFileName(assembly, culture));
        }


        public static string NlsFileName(Assembly assembly, CultureInfo culture)
        {
            if (assembly == null)
                throw new ArgumentNullException("assembly");

            // The simple name is whatever comes before the first comma of FullName. For "Foo,
            // Version=…" that is "Foo", so the files are named "Foo09.NLS" for English and
            // "Foo.NLS" for German.
            var assemblyName = assembly.FullName.Contains(",") ? assembly.FullName.Substring(0, assembly.FullName.IndexOf(",", StringComparison.CurrentCulture)) : assembly.FullName;

            return assemblyName + NlsLanguageId(culture) + ".NLS";
        }

        public NlsResourceManager(string nlsPath, Assembly assembly)
        {
            _nlsPath = nlsPath;
            _assembly = assembly;

            // This hashtable is the cache that InternalGetResourceSet reads and fills. Keys are
            // culture names and values are NlsResourceSet objects.
            ResourceSets = new System.Collections.Hashtable();
        }

        public Assembly ResourceAssembly
        {
            get { return _assembly; }
        }

        public string NlsPath
        {
            get { return _nlsPath; }
        }

        /// <summary>
        /// Get the resource set for a particular culture.
        /// This is the main implementation function for ResourceManager.
        /// </summary>
        protected override ResourceSet InternalGetResourceSet(CultureInfo culture, bool createIfNotExists, bool tryParents)
        {
            NlsResourceSet rs;

            // createIfNotExists and tryParents are not consulted, so a set is always created and
            // cached. If the file is missing, the reader swallows the error and the set is empty.
            if (ResourceSets.Contains(culture.Name))
            {
                rs = (NlsResourceSet)ResourceSets[culture.Name];
            }
            else
            {
                rs = new NlsResourceSet(GetResourceFileName(culture));
                ResourceSets.Add(culture.Name, rs);
            }
            return rs;
        }

        protected override string GetResourceFileName(CultureInfo culture)
        {
            return NlsFullFileName(_nlsPath, _assembly, culture);
        }
    }
}
