// Written for the report viewer part (ReportingHelpProviderWpf of Renlarex.Shared.ReportViewerControl)
// and the COM facade (BasicFunctions.gbSEOSStartProgram/gbSEOSShowFile of Renlarex.OfficeLine), which
// call it in the hosted (SOOE) mode; only the members they call.
using System;
using System.Diagnostics;
using System.IO;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Opens addresses and files for the user of a hosted session through the shell of the
    /// session, which hands them to the user's desktop.
    /// </summary>
    public static class SEOSHelpers
    {
        /// <summary>
        /// Opens the address (or program) with the shell; false when it could not be started.
        /// </summary>
        public static bool SEOSStartProgram(string url)
        {
            if (string.IsNullOrEmpty(url))
                return false;
            return Start(url);
        }

        /// <summary>
        /// Opens the file with the program the shell has for it; false when the file does not
        /// exist or could not be opened.
        /// </summary>
        public static bool SEOSShowFile(string fileName)
        {
            if (string.IsNullOrEmpty(fileName) || !File.Exists(fileName))
                return false;
            return Start(fileName);
        }

        private static bool Start(string target)
        {
            try
            {
                using (Process.Start(new ProcessStartInfo(target) { UseShellExecute = true }))
                    return true;
            }
            catch (Exception ex)
            {
                Logger.LogError(() => "SEOS start of " + target + " failed: " + ex);
                return false;
            }
        }
    }
}
