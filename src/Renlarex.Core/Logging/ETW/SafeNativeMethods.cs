/*
 * P/Invoke declarations for a native diagnostics library that registers tracing providers, writes
 * log entries at a level, checks whether a level is traced, and processes or closes a trace
 * session. There are two API families: one without handles, and a "2" family in which
 * InitializeProvider2 returns a ulong handle that the other "2" calls take. The static constructor
 * loads the library explicitly, preferring the copy in a shared directory, so that later DllImport
 * resolution binds to the module already loaded under that name.
 */
using System;
using System.Diagnostics.Tracing;
using System.IO;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Logging.ETW
{
    [SuppressUnmanagedCodeSecurity]
	internal static class SafeNativeMethods
    {
        /// <summary>
        /// Defines a delegate that allows you to supply an external event supplier to write the content of an event to the trace.
        /// </summary>
        public delegate void UnmanagedEventWriter([In][Out][MarshalAs(UnmanagedType.LPWStr)] StringBuilder eventValue);
       
        /// <summary>
		/// Defines a delegate that allows you to supply an external supplier to set tracing.
		/// </summary>
		public delegate void UnmanagedSupplyTraceHandle([In][Out] ulong hTrace);

        private const string RenlarexSharedCoreDiagnosticsDllName = "Renlarex.Shared.Core.Diagnostics.dll";

        /// <summary>
        /// Declared without SetLastError, so a failed load yields IntPtr.Zero with no error detail
        /// kept.
        /// </summary>
        [DllImport("kernel32.dll")]
        private static extern IntPtr LoadLibrary(string dllToLoad);


        #region API : for tracing provider (for use with TraceProvider and Diagnostic Infrastructure Library (Diagnostic.Core.dll))


		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern int InitializeProvider([MarshalAs(UnmanagedType.LPWStr)] string providerID);

		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern int UninitializeProvider();

		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern int WriteLogEntry([MarshalAs(UnmanagedType.LPWStr)] string entry, int level);

		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern bool ShouldTrace(int level);


		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern ulong InitializeProvider2([MarshalAs(UnmanagedType.LPWStr)] string providerID);


		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern int UninitializeProvider2(ulong handle);

		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern int WriteLogEntry2(ulong handle, [MarshalAs(UnmanagedType.LPWStr)] string entry, int level);


		[DllImport(RenlarexSharedCoreDiagnosticsDllName)]
		internal static extern bool ShouldTrace2(ulong handle, int level);

		/// <summary>
		/// SetLastError lets callers read the Win32 error with Marshal.GetLastWin32Error after the
		/// call.
		/// </summary>
		[DllImport(RenlarexSharedCoreDiagnosticsDllName, SetLastError = true)]
		public static extern void ProcessSession([MarshalAs(UnmanagedType.LPWStr)] string loggername, UnmanagedEventWriter writer, UnmanagedSupplyTraceHandle setTrace);

		[DllImport(RenlarexSharedCoreDiagnosticsDllName, SetLastError = true)]
		public static extern void CloseSession(ulong hTrace);

		#endregion


		/// <summary>
		/// Runs once, before the first use of any member of this class, so the library is loaded
		/// before any import is resolved.
		/// </summary>
		static SafeNativeMethods()
		{
			LoadSageSoftwareSharedLibrary(RenlarexSharedCoreDiagnosticsDllName);
		}

		private static void LoadSageSoftwareSharedLibrary(string dllname)
		{
			// The shared directory path may be null or empty, in which case only the name-based
			// load is tried.
			string sageSoftwareSharedPath = SystemInfoApi.GetSageSoftwareSharedPath();
		    IntPtr mod = IntPtr.Zero;
			if (!string.IsNullOrEmpty(sageSoftwareSharedPath))
			{
				string filePath = sageSoftwareSharedPath + "\\" + dllname;
			    // Checking that the file exists avoids a load attempt on a missing file, and mod
			    // then stays zero.
			    if (File.Exists(filePath))
				{
					mod = LoadLibrary(filePath);
				}
			}
			// Fallback: a bare name lets the normal DLL search order find the library. Its result
			// is not checked, so if this load also fails, the first call to an import fails
			// instead.
			if (mod == IntPtr.Zero)
			{
				LoadLibrary(dllname);
			}
		}
	}
}
