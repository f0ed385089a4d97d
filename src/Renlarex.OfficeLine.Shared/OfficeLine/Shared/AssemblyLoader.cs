using System;
using System.Reflection;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Loads an assembly named by its identifier (display name, e.g. "Name, Version=1.0.0.0,
    /// Culture=neutral, PublicKeyToken=null").
    /// </summary>
    public static class AssemblyLoader
    {
        /// <summary>
        /// With checkVersion the version in the identifier must match; otherwise any version of the
        /// named assembly is loaded.
        /// </summary>
        public static Assembly LoadAssembly(string assemblyIdentifier, bool checkVersion)
        {
            if (string.IsNullOrEmpty(assemblyIdentifier))
                throw new ArgumentNullException(nameof(assemblyIdentifier));

            var assemblyName = new AssemblyName(assemblyIdentifier);
            if (!checkVersion)
            {
                assemblyName.Version = null;
            }

            return Assembly.Load(assemblyName);
        }
    }
}
