/*
 * P/Invoke declarations into user32.dll for fetching a window's system menu, showing it as a
 * popup, enabling or disabling its items and posting window messages.
 */
using System;
using System.Runtime.InteropServices;


namespace Renlarex.Shared.ReportViewerControl.ReportingTheme
{
    internal static class NativeMethods
    {
        /// <summary>
        /// SetLastError lets Marshal.GetLastWin32Error report why this call failed; it is the only
        /// import here that sets it.
        /// </summary>
        [DllImport("user32.dll", SetLastError = true, CharSet = CharSet.Auto)]
        internal extern static IntPtr GetSystemMenu(IntPtr hWnd, bool bRevert);

        [DllImport("user32.dll")]
        internal static extern int TrackPopupMenuEx(IntPtr hmenu, uint fuFlags, int x, int y, IntPtr hwnd, IntPtr lptpm);

        [DllImport("user32.dll")]
        internal static extern IntPtr PostMessage(IntPtr hWnd, uint msg, IntPtr wParam, IntPtr lParam);

        [DllImport("user32.dll")]
        internal static extern bool EnableMenuItem(IntPtr hMenu, uint uIdEnableItem, uint uEnable);
    }
}
