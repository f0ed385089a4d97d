using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;

namespace Renlarex.Core.Security
{
    [SuppressUnmanagedCodeSecurity]
    internal static class SafeNativeMethods
    {
        #region Library constants

        private const string SecurityServicesDllName = "SecurityServices.dll";

        #endregion Library constants

        #region kernel32 wrapper

        #region dynamic load of library

        /// <summary>
        /// Wrapper to Kernel32::LoadLibrary(dllToLoad).
        /// </summary>
        /// <param name="dllToLoad">The name of the library to load.</param>
        [DllImport("kernel32.dll")]
        private static extern IntPtr LoadLibrary(string dllToLoad);

        #endregion dynamic load of library

        #endregion kernel32 wrapper

        #region Security Services imports

        /// <summary>
        /// Runs the Execute method of security services. 
        /// </summary>
        /// <param name="hSecurityServices">Handle of the security service.</param>
        /// <param name="param1">The first parameter to be passed.</param>
        /// <param name="param2">The second parameter to be passed.</param>
        /// <param name="param3">The third parameter to be passed.</param>
        /// <param name="param4">The fourth parameter to be passed.</param>
        /// <param name="result">The buffer to save the result.</param>
        /// <param name="resultLength">The buffer length.</param>
        [MethodImpl(MethodImplOptions.PreserveSig)]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        [DllImport(SecurityServicesDllName)]
        internal static extern bool Execute(int hSecurityServices, string param1, string param2, string param3, string param4,
                                            StringBuilder result, ref int resultLength);

        #endregion Security Services imports

        #region Private Static Methods

        /// <summary>
        /// Loads the specified DLL and make sure it can be found when others are inside the system directory
        /// </summary>
        /// <param name="dllname">The name of the library to load.</param>
        private static void LoadSageGroupLibrary(string dllname)
        {
            string systemPath = Tools.SystemInfoApi.GetSageGroupPath();
            IntPtr library    = IntPtr.Zero;

            if (!string.IsNullOrEmpty(systemPath))
            {
                string pathToDll = systemPath + "\\" + dllname;

                if (System.IO.File.Exists(pathToDll))
                {
                    library = LoadLibrary(pathToDll);
                }
            }

            // if we failed, try from PATH directories
            if (library == IntPtr.Zero)
            {
                LoadLibrary(dllname);
            }
        }

        #endregion

        #region Static Ctor

        /// <summary>
        /// Loads the Security services dll.
        ///
        /// This is used to avoid the "Unable to locate" error when security services is itself tried to load because it requires
        /// some other libraries to work.
        /// </summary>
        static SafeNativeMethods()
        {
            LoadSageGroupLibrary(SecurityServicesDllName);
        }
        #endregion
    }
}
