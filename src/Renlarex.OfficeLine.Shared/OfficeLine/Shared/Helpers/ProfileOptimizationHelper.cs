/*
 * Starts JIT optimization profiles, setting the profile folder once per process before the first
 * profile starts.
 */
using Renlarex.Core.Tools;
using System;
using System.IO;

namespace Renlarex.OfficeLine.Shared.Helpers
{
    public static class ProfileOptimizationHelper
    {
        private static bool _profileRootSet;

        public static void StartProfile(string profilePartName, string profilePrefix = "")
        {
            // The profile name is the prefix plus up to three leading characters of
            // profilePartName, so "OL" and "Sales" give "OLSal". A null or empty part leaves just
            // the prefix.
            int profileCount = 3;
            string profilePostfix = "";
            if (profilePartName != null && profilePartName.Length < 3)
            {
                profileCount = profilePartName.Length;
            }
            if (profilePartName != null && profileCount > 0)
            {
                profilePostfix = profilePartName.Substring(0, profileCount);
            }

            // Passes true for ignoreSecoundProfileCall.
            StartProfile(profilePrefix + profilePostfix, true);
        }

        /// <summary>
        /// Initializes the profiling mechanism.
        /// </summary>
        public static void StartProfile(string profileName, bool ignoreSecoundProfileCall)
        {
            TrySetProfileRoot();

            JustInTimeCompilerOptimizationHelper.StartProfile(profileName, ignoreSecoundProfileCall);
        }

        public static void TrySetProfileRoot()
        {
            // The static flag skips the path setup after the first run; it is set only after the
            // call returns.
            if (_profileRootSet)
            {
                return;
            }

            var profilePath = Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData),
                $"ExampleVendor\\{CommonConstants.InternalApplicationName}\\{CommonConstants.InternalApplicationVersion}\\.Net Optimization Profiles");

            Renlarex.Core.Tools.JustInTimeCompilerOptimizationHelper.TrySetProfileRoot(profilePath);
            _profileRootSet = true;
        }
    }
}
