namespace Renlarex.Core.SystemUtilities
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Windows API helpers: UNC names of mapped paths (mpr.dll) and the modules of the process.
    /// </summary>
    public class WinAPIProvider : IDisposable
    {
        private const int UniversalNameInfoLevel = 1;
        private const int NoError = 0;
        private const int ErrorMoreData = 234;

        [DllImport("mpr.dll", CharSet = CharSet.Unicode, EntryPoint = "WNetGetUniversalNameW")]
        private static extern int WNetGetUniversalName(string lpLocalPath, int dwInfoLevel, IntPtr lpBuffer, ref int lpBufferSize);

        /// <summary>
        /// The UNC name of a path on a mapped drive, or null when it has none or the call fails.
        /// </summary>
        public string GetUniversalName(string mappedPath)
        {
            if (string.IsNullOrEmpty(mappedPath))
                return null;

            var size = 0;
            try
            {
                var result = WNetGetUniversalName(mappedPath, UniversalNameInfoLevel, IntPtr.Zero, ref size);
                if (result != ErrorMoreData)
                    return null;

                var buffer = Marshal.AllocHGlobal(size);
                try
                {
                    result = WNetGetUniversalName(mappedPath, UniversalNameInfoLevel, buffer, ref size);
                    if (result != NoError)
                        return null;
                    // UNIVERSAL_NAME_INFO holds one pointer to the name
                    return Marshal.PtrToStringUni(Marshal.ReadIntPtr(buffer));
                }
                finally
                {
                    Marshal.FreeHGlobal(buffer);
                }
            }
            catch (DllNotFoundException)
            {
                return null;
            }
            catch (EntryPointNotFoundException)
            {
                return null;
            }
        }

        /// <summary>
        /// The file names of the modules loaded into this process.
        /// </summary>
        public List<string> GetLoadedModules()
        {
            var result = new List<string>();
            using (var process = Process.GetCurrentProcess())
            {
                foreach (ProcessModule module in process.Modules)
                {
                    result.Add(module.FileName);
                }
            }
            return result;
        }

        public void Dispose()
        {
        }
    }
}
