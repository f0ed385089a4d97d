using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Resources;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// Looks up a string in the resources (.resources) embedded in an assembly.
    /// </summary>
    public static class ResourceHelper
    {
        private const string ResourcesExtension = ".resources";

        private static readonly Dictionary<Assembly, ResourceManager[]> ResourceManagers = new Dictionary<Assembly, ResourceManager[]>();

        /// <summary>
        /// The string for the key from the resources of the type's assembly; the key itself when
        /// none holds it.
        /// </summary>
        public static string GetResourceString(Type type, string key)
        {
            if (type == null) throw new ArgumentNullException(nameof(type));
            return GetResourceString(type.Assembly, key) ?? key;
        }

        /// <summary>
        /// The string for the key from the assembly's resources, or null when none holds it.
        /// </summary>
        public static string GetResourceString(Assembly assembly, string key)
        {
            if (assembly == null) throw new ArgumentNullException(nameof(assembly));
            if (string.IsNullOrEmpty(key)) return null;

            foreach (var manager in GetResourceManagers(assembly))
            {
                try
                {
                    var value = manager.GetString(key);
                    if (value != null)
                        return value;
                }
                catch (MissingManifestResourceException)
                {
                }
                catch (InvalidOperationException)
                {
                    // resource is no string
                }
            }
            return null;
        }

        private static ResourceManager[] GetResourceManagers(Assembly assembly)
        {
            lock (ResourceManagers)
            {
                if (!ResourceManagers.TryGetValue(assembly, out var managers))
                {
                    managers = assembly.GetManifestResourceNames()
                        .Where(name => name.EndsWith(ResourcesExtension, StringComparison.OrdinalIgnoreCase))
                        .Select(name => new ResourceManager(name.Substring(0, name.Length - ResourcesExtension.Length), assembly))
                        .ToArray();
                    ResourceManagers.Add(assembly, managers);
                }
                return managers;
            }
        }
    }
}
