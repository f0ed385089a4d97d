using System;

namespace Renlarex.Core.Settings {
    using Microsoft.Win32;

    /// <summary>
    /// Global settigns that may be configured per machine registry.
    /// 
    /// <remarks>This class and its members can't have reference to "user settings" because it can be used at every level</remarks>
    /// </summary>
    public static class LocalConfigSettings
    {
        private static readonly Lazy<bool> IgnoreForceEnableSoftwareRenderingRegKey =
            new Lazy<bool>(() => GetValue("IgnoreForceUsingSoftwareRendering", 0) != 0);

        private static readonly Lazy<bool> IgnoreForceEnableSoftwareRenderingForProcessRegKey =
            new Lazy<bool>(() => GetValue("IgnoreForceUsingSoftwareRenderingForProcess", 0) != 0);

        /// <summary>
        /// Defaults to 2 and is clamped to at least 1, so 0 or a negative setting gives 1.
        /// </summary>
        private static readonly Lazy<int> MaxSyncAppServerRequestsParallelRegKey =
            new Lazy<int>(() => Math.Max(GetValue("MaxSyncAppServerRequestsParallel", 2), 1));

        /// <summary>
        /// Value is read as milliseconds; the default 5000 gives five seconds.
        /// </summary>
        private static readonly Lazy<TimeSpan> LogTimeAsInformationAfterRegKey =
            new Lazy<TimeSpan>(() => TimeSpan.FromMilliseconds(GetValue("LogTimeAsInformationAfter_ms", 5000)));
        private static readonly Lazy<bool> ExtendedVerboseRegKey =
            new Lazy<bool>(() => GetValue("ExtendedVerbose", 0) != 0);

        /// <summary>
        /// If true, then local config setting was made to ignore enforced software rendering.
        /// </summary>
        public static bool IgnoreForceEnableSoftwareRendering => IgnoreForceEnableSoftwareRenderingRegKey.Value;

        /// <summary>
        /// If true, then local config setting was made to ignore enforced software rendering
        /// at the process level (for the bootstrap process).
        /// </summary>
        public static bool IgnoreForceEnableSoftwareRenderingForProcess =>
            IgnoreForceEnableSoftwareRenderingForProcessRegKey.Value;

        /// <summary>
        /// Amount of concurrent requests done against app server for sync
        /// </summary>
        public static int MaxSyncAppServerRequestsParallel => MaxSyncAppServerRequestsParallelRegKey.Value;

        /// <summary>
        /// At what point do operations that exceed this time have to be logged with "Information" instead of "Debug" level
        /// </summary>
        public static TimeSpan LogTimeAsInformationAfter => LogTimeAsInformationAfterRegKey.Value;

        /// <summary>
        /// Whether the extended level for verbose logging is switched on
        /// </summary>
        public static bool ExtendedVerbose => ExtendedVerboseRegKey.Value;

        /// <summary>
        /// Reads the logging settings early so the first log call does not hit the registry; the
        /// other settings still load on first use.
        /// </summary>
        public static void Preload()
        {
            Prepare(ExtendedVerboseRegKey);
            Prepare(LogTimeAsInformationAfterRegKey);
        }

        private static void Prepare<T>(Lazy<T> lazy)
            => _ = lazy.Value;

        /// <summary>
        /// Any failure, including a non-integer value failing the cast, returns the default. Values
        /// are read once per setting and cached by the Lazy fields, so changes need a process
        /// restart.
        /// </summary>
        private static int GetValue(string keyName, int defaultValue)
        {
            try
            {
                // Disposing the LocalMachine base key is harmless for the predefined handle, which
                // the framework does not really close.
                using (RegistryKey localMachine = Microsoft.Win32.Registry.LocalMachine)
                using (RegistryKey sageSubKey = localMachine.OpenSubKey("Software\\Sage"))
                    return sageSubKey == null ? defaultValue : (int) sageSubKey.GetValue(keyName, defaultValue);
            }
            catch
            {
                return defaultValue;
            }
        }
    }
}
