namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.IO;
    using System.Reflection;

    using Renlarex.Core.Settings;
    using Renlarex.Shared.RealTimeData.Common.Properties;

    /// <summary>
    /// What the host application supplies to the control center: its shared folder, its
    /// configuration stores and the application context of a mandant.
    /// </summary>
    public interface IApplicationContextProvider
    {
        string PathShared { get; }

        IRegistryAccess CurrentUserConfig { get; }

        IRegistryAccess RemoteRegistry { get; }

        /// <summary>
        /// Builds the application context of the given mandant from the given settings bag (the
        /// host's own types).
        /// </summary>
        ApplicationContext GetApplicationInfo(object mandant, object settings);
    }

    /// <summary>
    /// Static access to the host's <see cref="IApplicationContextProvider"/>. Like
    /// <see cref="CoreFactory"/>, the provider is created from the assembly file (next to this
    /// assembly) and class named in the settings ApplicationContextProviderAssembly and
    /// ApplicationContextProviderClass, once, on first use. A provider that cannot be loaded
    /// makes every member throw.
    /// </summary>
    public static class ApplicationContextProvider
    {
        private static readonly object _lockObject = new object();
        private static IApplicationContextProvider _provider;

        public static string PathShared => Provider.PathShared;

        public static IRegistryAccess CurrentUserConfig => Provider.CurrentUserConfig;

        public static IRegistryAccess RemoteRegistry => Provider.RemoteRegistry;

        public static ApplicationContext GetApplicationInfo(object mandant, object settings)
        {
            return Provider.GetApplicationInfo(mandant, settings);
        }

        private static IApplicationContextProvider Provider
        {
            get
            {
                if (_provider == null)
                {
                    lock (_lockObject)
                    {
                        if (_provider == null)
                        {
                            var assemblyLocation = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) ?? string.Empty;
                            var providerType = Assembly.LoadFrom(Path.Combine(assemblyLocation, Settings.Default.ApplicationContextProviderAssembly))
                                                       .GetType(Settings.Default.ApplicationContextProviderClass, true);
                            _provider = (IApplicationContextProvider)Activator.CreateInstance(providerType);
                        }
                    }
                }

                return _provider;
            }
        }
    }
}
