/*
 * Win32 imports from user32: ANSI-to-OEM and OEM-to-ANSI conversion into a StringBuilder, and
 * GetSysColor for reading a system color by index.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.InteropServices;
using System.Text;

namespace Renlarex.Core.Tools
{
	internal static class SafeNativeMethods
	{
		/// <summary>
		/// cchDstLength is the number of characters to convert, so the StringBuilder needs at least
		/// that capacity.
		/// </summary>
		[DllImport("user32", EntryPoint="CharToOemBuffA", CharSet=CharSet.Ansi, ExactSpelling=true, SetLastError=true)]
		internal static extern int CharToOemBuff(string lpszSrc, StringBuilder lpszDst, int cchDstLength);

		[DllImport("user32", EntryPoint="OemToCharBuffA", CharSet=CharSet.Ansi, ExactSpelling=true, SetLastError=true)]
		internal static extern int OemToCharBuff(string lpszSrc, StringBuilder lpszDst, int cchDstLength);

        [DllImport("User32.dll")]
        internal static extern Int32 GetSysColor(int index);
	}
}
