/*
 * Sequential-layout, serializable structs that mirror the Win32 WINDOWPLACEMENT and RECT layouts,
 * so a window's placement can be passed to native calls and stored.
 */
using System;
using System.Drawing;
using System.Runtime.InteropServices;


namespace Renlarex.Shared.ReportViewerControl
{
    [Serializable]
    [StructLayout(LayoutKind.Sequential)]
    public struct WindowPlacement
    {
        /// <summary>
        /// Win32 expects this field to hold the struct's byte size before the placement calls.
        /// </summary>
        public int length;
        public int flags;
        public ShowWindowCommands showCmd;
        public Point ptMinPosition;
        public Point ptMaxPosition;
        public Win32Rect rcNormalPosition;
    }

    /// <summary>
    /// Values match SW_HIDE, SW_SHOWNORMAL, SW_SHOWMINIMIZED and SW_SHOWMAXIMIZED.
    /// </summary>
    public enum ShowWindowCommands : int
    {
        Hide = 0,
        Normal = 1,
        Minimized = 2,
        Maximized = 3,
    }

    [Serializable]
    [StructLayout(LayoutKind.Sequential)]
    public struct Win32Rect
    {
        public int Left;
        public int Top;
        public int Right;
        public int Bottom;
    }
}
