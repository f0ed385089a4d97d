/*
 * Provides static helpers that read strings through existing resource managers. One loads an
 * assembly from a path and gathers the string entries from every embedded .resources stream into a
 * single dictionary. The other fetches one string through a ResourceManagerFactory, using the
 * first requested language or else the thread's current culture.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Globalization;
using System.Reflection;
using System.Resources;
using System.Threading;

namespace Renlarex.OfficeLine.Shared.Resources
{
    /// <summary>
    /// Hilfsklasse für Arbeiten mit bestehenden ResourceManagern.
    /// </summary>
    public static class ResourceHelpers
    {
        /// <summary>
        /// Aus einem Assembly kann dabei NUR die Default-Ressource zurückgeliefert werden.
        /// </summary>
        /// 
        /// <param name="fullAssemblyPath">Kompletter Assembly Pfad, von dem der RM gezogen wird.</param>
        public static Dictionary<string, string> GetAssemblyResourceStrings(string fullAssemblyPath)
        {
            if (String.IsNullOrEmpty(fullAssemblyPath))
                throw new ArgumentNullException("fullAssemblyPath");

            var result = new Dictionary<string, string>();

            var assembly = Assembly.LoadFrom(fullAssemblyPath);
            var names = assembly.GetManifestResourceNames();

            foreach (var name in names)
            {
                // The suffix test ignores case, so names ending in ".resources" or ".Resources"
                // both qualify.
                if (name.ToUpperInvariant().EndsWith(".RESOURCES".ToUpperInvariant(), StringComparison.OrdinalIgnoreCase))
                {
                    var stream = assembly.GetManifestResourceStream(name);
                    IResourceReader reader = new ResourceReader(stream);

                    var dicEnumerator = reader.GetEnumerator();
                    while (dicEnumerator.MoveNext()) // nicht IEnumerator verwenden!
                    {
                        try
                        {
                            // Only string values are kept, and the first value seen for a key wins
                            // across all streams. A non-string key makes the cast throw, and the
                            // empty catch skips that entry.
                            if (!(result.ContainsKey((string)dicEnumerator.Key) || (!(dicEnumerator.Value is String))))
                                result.Add((string)dicEnumerator.Key, (String)dicEnumerator.Value);
                        }
                        catch
                        {
                        }
                    }
                }
            }
            return result;
        }

        [Obsolete("Diese Funktion ist nur als Workaround für Notfälle/Bugfixing zu verwenden, bis eine richtige Lösung für Resource-Handling implementiert wird.")]
        public static String GetResourceString(string name, ResourceManagerFactory factory, String[] languages)
        {
            // A name such as "en" is turned into a specific culture by CreateSpecificCulture. An
            // unknown name throws, and a null or empty array falls back to the current thread
            // culture.
            CultureInfo c = (languages != null && languages.Length > 0) ? CultureInfo.CreateSpecificCulture(languages[0]) : Thread.CurrentThread.CurrentCulture;

            ResourceManager resourceMgr = factory.GetResourceManager(c);
            return resourceMgr.GetString(name, c);
        }
    }
}
