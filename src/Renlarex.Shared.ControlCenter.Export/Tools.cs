/*
 * Finds the file-system path of a shell folder and picks the Windows API to call by
 * operating-system version. The class holds only this static helper and the native imports it
 * uses.
 */
using System;
using System.Text;
using System.Windows.Controls;
using System.Runtime.InteropServices;
using System.Drawing.Printing;

namespace Renlarex.Shared.ControlCenter.Export
{
	public class Tools
	{
        [DllImport("shell32.dll")]
        private static extern int SHGetKnownFolderPath(
        ref Guid rfid, int dwFlags, int hToken, out IntPtr path);

        [DllImport("ole32.dll")]
        private static extern void CoTaskMemFree(IntPtr pv);

        [DllImport("shell32.dll")]
        private static extern int SHGetFolderPath(IntPtr hwndOwner, int nFolder, IntPtr hToken, uint dwFlags, [Out] System.Text.StringBuilder pszPath);

        public static string GetFontPath()
        {
            string fontPath = "";

            // A major version above 5 uses SHGetKnownFolderPath, and older systems fall back to
            // SHGetFolderPath.
            if (Environment.OSVersion.Version.Major > 5)
            {
                Guid fontsFolderId = new Guid("{FD228CB7-AE11-4AE3-864C-16F3910AB8FE}");

                IntPtr pszPath;
                SHGetKnownFolderPath(ref fontsFolderId, 0, 0, out pszPath);
                fontPath = Marshal.PtrToStringUni(pszPath);
                // The shell allocates the returned string, so it is copied into a managed string
                // before CoTaskMemFree releases it.
                CoTaskMemFree(pszPath);
            }
            else
            {
                // SHGetFolderPath writes the path into this buffer, which has room for 260
                // characters.
                System.Text.StringBuilder path = new System.Text.StringBuilder(260);
                SHGetFolderPath(IntPtr.Zero, 0x0014, IntPtr.Zero, 0, path);
                fontPath = path.ToString();
            }

            return fontPath;
        }
	}
}
