/*
 * Shows an open or save file dialog and returns the chosen full path, or an empty string on cancel
 * or failure. Both public entry points pick a route from CommonSettings. When IsManagedService or
 * IsSOOE is set, the owner object becomes a window handle and the request goes to
 * Renlarex.Shared.Dialogs, with the Desktop as the fallback start folder. Otherwise the
 * Microsoft.Win32 dialogs are shown directly, with no owner.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Windows;
using System.Windows.Interop;
using Microsoft.Win32;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.Dialogs;

namespace Renlarex.Shared.ReportViewerControl
{
    public static class FileDialogs
    {

        #region Helper
        /// <summary>
        /// Turns the owner into a native handle: a WinForms Form gives its Handle and a WPF Window
        /// gives its handle through WindowInteropHelper. Anything else, including null, falls back
        /// to the process's main window handle, which is IntPtr.Zero when the process has no main
        /// window.
        /// </summary>
        private static IntPtr GetWindowHandle(object owner)
        {
            var f = owner as System.Windows.Forms.Form;
            if (f != null) return f.Handle;
            var w = owner as Window;
            if (w != null) return new WindowInteropHelper(w).Handle;
            return Process.GetCurrentProcess().MainWindowHandle;
        }
        #endregion
        #region FileDialogs

        public static string GetFileForOpening(object owner, string title, string filter, short filterIndex, string defaultExtension, string initialDirectory, string initialFileName)
        {
            if (CommonSettings.IsManagedService || CommonSettings.IsSOOE)
            {
                // The Desktop default applies only on this branch; the Win32 route passes an empty
                // or null initial directory through unchanged.
                if (string.IsNullOrEmpty(initialDirectory))
                    initialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                return GetWinFile(GetWindowHandle(owner), true, title, filter, filterIndex, defaultExtension, initialDirectory, initialFileName);
            }
            return GetWin32File(true, title, filter, filterIndex, defaultExtension, initialDirectory, initialFileName);
        }

        public static string GetFileForSaving(object owner, string title, string filter, short filterIndex, string defaultExtension, string initialDirectory, string initialFileName)
        {
            if (CommonSettings.IsManagedService || CommonSettings.IsSOOE)
            {
                if (string.IsNullOrEmpty(initialDirectory))
                    initialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop);
                return GetWinFile(GetWindowHandle(owner), false, title, filter, filterIndex, defaultExtension, initialDirectory, initialFileName);
            }
            return GetWin32File(false, title, filter, filterIndex, defaultExtension, initialDirectory, initialFileName);


        }


        /// <summary>
        /// Any exception while building or showing the dialog is swallowed, so callers get
        /// string.Empty for a failure exactly as for a cancel.
        /// </summary>
        private static string GetWin32File(bool forOpening, string title, string filter, short filterIndex, string defaultExtension, string initialDirectory, string initialFileName)
        {

            try
            {
                bool? res = null;
                // Seeded with initialFileName so the dialog opens with that name filled in.
                string file = initialFileName;
                switch (forOpening)
                {
                    case false:
                        // CheckFileExists is false so a new name is accepted, and AddExtension
                        // appends DefaultExt when the typed name has none.
                        var sfd = new SaveFileDialog
                        {
                            CheckFileExists = false,
                            ValidateNames = true,
                            AddExtension = true,
                            DefaultExt = defaultExtension,
                            Filter = filter,
                            InitialDirectory = initialDirectory,
                            FileName = file
                        };
                        if (!string.IsNullOrEmpty(title)) sfd.Title = title;
                        // FilterIndex is one-based, so filterIndex 2 selects the second
                        // description/pattern pair of the filter string; 0 or below keeps the
                        // dialog's own default.
                        if (filterIndex > 0) sfd.FilterIndex = filterIndex;
                        res = sfd.ShowDialog();
                        file = sfd.FileName;
                        break;
                    case true:
                        // Only one existing file can be picked, because Multiselect is off and
                        // CheckFileExists is on.
                        var ofd = new OpenFileDialog
                        {
                            Multiselect = false,
                            CheckFileExists = true,
                            ValidateNames = true,
                            AddExtension = true,
                            DefaultExt = defaultExtension,
                            Filter = filter,
                            InitialDirectory = initialDirectory,
                            FileName = file
                        };
                        if (!string.IsNullOrEmpty(title)) ofd.Title = title;
                        if (filterIndex > 0) ofd.FilterIndex = filterIndex;
                        res = ofd.ShowDialog();
                        file = ofd.FileName;
                        break;
                }

                // ShowDialog yields true only when the user confirms; false or null both fall
                // through to the empty result.
                if (res ?? false) return file;
            }
            catch
            {
            }
            return string.Empty;
        }

        private static string GetWinFile(IntPtr hwnd, bool forOpening, string title, string filter, short filterIndex, string defaultExtension, string initialDirectory, string initialFileName)
        {
            DirectoryInfo dic;
            try
            {
                // The DirectoryInfo constructor throws on an invalid path, and the catch then
                // passes null on as the start folder.
                dic = new DirectoryInfo(initialDirectory);
            }
            catch
            {
                dic = null;
            }
            var owner = new Win32Window(hwnd);
            // Only the save variant receives defaultExtension.
            var fi = forOpening
                ? Renlarex.Shared.Dialogs.Dialogs.GetFileForOpening(owner, title, filter, filterIndex, dic, initialFileName)
                : Renlarex.Shared.Dialogs.Dialogs.GetFileForSaving(owner, title, filter, filterIndex, dic, initialFileName, defaultExtension);
            // A null result from the Dialogs call is mapped to string.Empty, which is the same
            // convention that GetWin32File uses.
            if (fi == null) return string.Empty;
            return fi.FullName;

        }
        #endregion
    }

}
