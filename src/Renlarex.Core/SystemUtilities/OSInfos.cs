namespace Renlarex.Core.SystemUtilities
{
    using System;

    /// <summary>
    /// Windows version checks ("ab" = from that version on, "bis" = before it). On other
    /// platforms every check is false.
    /// </summary>
    public static class OSInfos
    {
        private static readonly Version Xp = new Version(5, 1);
        private static readonly Version Vista = new Version(6, 0);

        private static bool IsWindowsNT
        {
            get { return Environment.OSVersion.Platform == PlatformID.Win32NT; }
        }

        /// <summary>Windows Vista or later.</summary>
        public static bool abVista()
        {
            return IsWindowsNT && Environment.OSVersion.Version >= Vista;
        }

        /// <summary>Windows XP or later.</summary>
        public static bool abXP()
        {
            return IsWindowsNT && Environment.OSVersion.Version >= Xp;
        }

        /// <summary>A Windows version before Vista.</summary>
        public static bool bisVista()
        {
            return IsWindowsNT && Environment.OSVersion.Version < Vista;
        }
    }
}
