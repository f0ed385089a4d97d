/*
 * Loads an assembly from a path and merges the string entries of its embedded .resources streams
 * into one dictionary. When a key appears in more than one stream, the first one read wins, and
 * non-string values are skipped.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Resources;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Provides helper functionlity for resources.
    /// </summary>
    public static class ResourceHelpers
    {
        /// <summary>
        /// Reads all assembly recource string into a string dictionary.
        /// </summary>
        /// <returns></returns>
        public static Dictionary<string, string> GetAssemblyResourceStrings(string fullAssemblyPath)
        {
            // An empty path is rejected with ArgumentNullException just as null is.
            if (string.IsNullOrEmpty(fullAssemblyPath))
                throw new ArgumentNullException("fullAssemblyPath");

            var dictionary = new Dictionary<string, string>();
            var assembly = Assembly.LoadFrom(fullAssemblyPath);

            var resourceNames = assembly.GetManifestResourceNames();
            for (int resourceIndex = 0; resourceIndex < resourceNames.Length; resourceIndex++)
            {
                string resourceName = resourceNames[resourceIndex];

                // The suffix test ignores case: "App.Strings.resources" is read, "logo.png" is
                // skipped.
                if (!resourceName.ToUpperInvariant().EndsWith(".RESOURCES".ToUpperInvariant(), StringComparison.OrdinalIgnoreCase))
                    continue;
                
                var stream = assembly.GetManifestResourceStream(resourceName);
                var reader = new ResourceReader(stream).GetEnumerator();
                while (reader.MoveNext())
                {
                    try
                    {
                        // Keys already added keep their first value. Any exception thrown for a
                        // single entry is swallowed and reading goes on with the next entry.
                        if (!dictionary.ContainsKey((string) reader.Key) && reader.Value is string)
                            dictionary.Add((string) reader.Key, (string) reader.Value);
                    }
                    catch
                    {
                        // fail silently
                    }
                }
            }

            // Empty when the assembly has no .resources streams or none of them hold strings.
            return dictionary;
        }
    }
}
