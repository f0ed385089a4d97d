/*
 * Static helpers that read desktop and environment facts: system colors through a native call, a
 * few WinForms SystemInformation values, folder paths under the shared common program files
 * folder, and the running executable's file version data.
 */
namespace Renlarex.Core.Tools
{
    using System;
    using System.Security;

    using Diagnostics;
    using JetBrains.Annotations;

    using Properties;

    public static class SystemInfoApi
    {
        private const uint SYSTEM_COLOR_MASK = 0x80000000;
        private const int SYSTEM_COLOR_MASK_INVERT = 0x7FFFFFFF;
        private const string SageSoftwareShared = "Northwind Software Shared";
        private const string SageGroup = "Northwind Group";

        /// <summary>
        /// A value with the top bit set is a system color index: the low 31 bits go to
        /// SafeNativeMethods.GetSysColor, so 0x8000000F asks for index 15. Any other value is
        /// returned unchanged as an already concrete color.
        /// </summary>
        [SecurityCritical]
        public static int SysColorToRGB(int lColor)
        {
            int nativeCode;
            if ((lColor & SYSTEM_COLOR_MASK) > 0)
            {
                nativeCode = SafeNativeMethods.GetSysColor(lColor & SYSTEM_COLOR_MASK_INVERT);
            }
            else
            {
                nativeCode = lColor;
            }

            return nativeCode;
        }

        [SecuritySafeCritical]
        public static bool IsShowSoundsEnabled()
        {
            return System.Windows.Forms.SystemInformation.ShowSounds;
        }

        [SecuritySafeCritical]
        public static int WidthVerticalScrollBar()
        {
            return System.Windows.Forms.SystemInformation.VerticalScrollBarWidth;
        }

        [SecuritySafeCritical]
        public static string ComputerName()
        {
            return System.Windows.Forms.SystemInformation.ComputerName;
        }

        /// <summary>
        /// Joins the common files folder and a fixed subfolder name with a backslash; the folder is
        /// neither checked nor created.
        /// </summary>
        public static string GetSageSoftwareSharedPath()
        {
            return GetCommonFilesFolderPath() + "\\" + SageSoftwareShared;
        }

        public static string GetSageGroupPath()
        {
            return GetCommonFilesFolderPath() + "\\" + SageGroup;
        }

        [SecuritySafeCritical]
        public static string GetCommonFilesFolderPath()
        {
            return Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles);
        }

        [SecuritySafeCritical]
        public static FileAttributesInfo GetCurrentProcessInfo()
        {
            return new FileAttributesInfo(System.Diagnostics.Process.GetCurrentProcess().MainModule.FileVersionInfo);
        }
    }
}
