/*
 * Enumerates network disk shares through ServerEnum and keeps only those shaped like client drives
 * redirected into a remote desktop session, that is "\\tsclient\" followed by one letter.
 * GetMappedRdpUncDrives builds on GetMappedRdpUncDrivePaths and strips that prefix to return bare
 * letters. Both calls materialize a list, so the shares are enumerated once per call.
 */
using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.IO.Internals;
using Renlarex.Core.Tools;

namespace Renlarex.Core.IO
{
    /// <summary>
    /// Provides information about mapped drives
    /// </summary>
    public static class MappedDrives
    {
        /// <summary>
        /// Drive names accepted after the prefix, matched ignoring case, so "c" passes as well as
        /// "C".
        /// </summary>
        private const string PossibleRdpDrives = "ABCDEFGHIJKLMNOPQRSTUVWXYZ";

        /// <summary>
        /// Returns a list of UNC-Paths of mapped rdp drives
        /// </summary>
        /// <returns></returns>
        public static IEnumerable<string> GetMappedRdpUncDrivePaths()
        {
            // Blank entries are dropped, and the prefix test ignores case, so "\\TSCLIENT\D" is
            // kept.
            return new ServerEnum(ResourceScope.RESOURCE_GLOBALNET, ResourceType.RESOURCETYPE_DISK, ResourceUsage.RESOURCEUSAGE_ALL, ResourceDisplayType.RESOURCEDISPLAYTYPE_SHARE).Where(s => !string.IsNullOrWhiteSpace(s) && s.StartsWith(@"\\tsclient\", System.StringComparison.InvariantCultureIgnoreCase)).Where(s =>
                                                                                                                                                                                                                                                                       {
                                                                                                                                                                                                                                                                           // For example "\\tsclient\C" gives "C", while
                                                                                                                                                                                                                                                                           // "\\tsclient\C\data" gives "C\data", which the
                                                                                                                                                                                                                                                                           // length check rejects.
                                                                                                                                                                                                                                                                           var drive = s.Substring(@"\\tsclient\".Length);
                                                                                                                                                                                                                                                                           return drive.Length == 1 && PossibleRdpDrives.Contains(drive, System.StringComparison.InvariantCultureIgnoreCase);
                                                                                                                                                                                                                                                                       }).ToList();
        }


        /// <summary>
        /// Returns a list of mapped rdp drive letters without the "\\tsclient\"-prefix
        /// </summary>
        /// <returns></returns>
        public static IEnumerable<string> GetMappedRdpUncDrives()
        {
            // Removing the prefix by length is valid because every path passed the prefix filter;
            // "\\tsclient\D" becomes "D".
            return GetMappedRdpUncDrivePaths().Select(s => s.Substring(@"\\tsclient\".Length)).ToList();
        }
    }
}
