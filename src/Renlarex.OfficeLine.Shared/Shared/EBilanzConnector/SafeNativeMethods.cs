using Renlarex.OfficeLine.Shared;
using System.IO;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;

namespace Renlarex.Shared.EBilanzConnector
{
    /// <summary>
    /// The definitions of the native methods exported in the EBilanzConnector dll.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    internal static class SafeNativeMethods
    {
        #region P-Invocations

        /// <summary>
        /// The native booleans are VARIANT_BOOL values, so true arrives as -1 and false as 0.
        /// </summary>
        [DllImport(EBilanzConnectorDLL, EntryPoint = "Set")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Set(string name, string param1, string param2, string param3);

        /// <summary>
        /// The helpers below pass the buffer capacity in resultLength and treat a returned value
        /// above it as the length the library needs.
        /// </summary>
        [DllImport(EBilanzConnectorDLL, EntryPoint = "Get")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Get(StringBuilder result, ref int resultLength, string name, string param1, string param2, string param3);

        [DllImport(EBilanzConnectorDLL, EntryPoint = "Execute")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Execute(StringBuilder result, ref int resultLength, string name, string param1, string param2, string param3);

        [DllImport("kernel32.dll")]
        public static extern System.IntPtr LoadLibrary(string dllToLoad);

        #endregion

        #region Dll Management

        private const string EBilanzConnectorDLL = "E-Bilanz-Connector.dll";
        private const string SageSoftwareShared = "Sage Software Shared";

        /// <summary>
        /// Load the dll from the correct location.
        /// </summary>
        static SafeNativeMethods()
        {
            // Loading the DLL by full path here makes later DllImport calls, which name only the
            // file, bind to the already loaded module. When no copy is found nothing is loaded,
            // and the first call relies on the normal DLL search.
            string dll = GetLibraryPath();
            if (!string.IsNullOrEmpty(dll))
                LoadLibrary(dll);
        }

        /// <summary>
        /// Gets the EBilanzConnector library path from the file system.
        /// </summary>
        /// <returns>A path to the EBilanzConnector library.</returns>
        private static string GetLibraryPath()
        {
            // The search order is the shared folder under Common Program Files, then under Common
            // Program Files (x86), then next to this assembly. The first existing file wins.
            string dll = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonProgramFiles), SageSoftwareShared);
            dll = Path.Combine(dll, EBilanzConnectorDLL);

            if (File.Exists(dll))
                return dll;

            dll = Path.Combine(System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonProgramFilesX86), SageSoftwareShared);
            dll = Path.Combine(dll, EBilanzConnectorDLL);

            if (File.Exists(dll))
                return dll;

            dll = Path.Combine(Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location), EBilanzConnectorDLL);

            if (File.Exists(dll))
                return dll;

            // An empty string means no copy was found; the static constructor then skips
            // LoadLibrary.
            return string.Empty;
        }

        #endregion

        #region Helper methods

        /// <summary>
        /// Execute specified function of the dll.
        /// </summary>
        /// <param name="result">Result of the operation.</param>
        /// <param name="name">Name of the function to execute.</param>
        /// <param name="parameter">Parameter with which the function is executed.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        internal static bool Execute(out string result, string name, string parameter)
        {
            result = null;
            // For example, when the library reports 20000, the call is repeated with a
            // 20000-character buffer. A reported length up to 8192 uses the first result as is.
            StringBuilder stringBuilder = new StringBuilder(8192);
            int originalLength = 8192;

            if (Execute(stringBuilder, ref originalLength, name, parameter, null, null))
            {
                if (originalLength > 8192)
                {
                    stringBuilder = new StringBuilder(originalLength);
                    // If the retry fails, result stays null and false is returned.
                    if (!Execute(stringBuilder, ref originalLength, name, parameter, null, null))
                        return false;
                }
                result = stringBuilder.ToString();
                return true;
            }
            return false;
        }

        /// <summary>
        /// Retrieves information from the EBilanzConnector.
        /// </summary>
        /// <param name="result">Result of the operation.</param>
        /// <param name="name">Name of the function that retrieves information.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        internal static bool Get(out string result, string name)
        {
            // Same two-step buffer handling as Execute, with all parameters null.
            result = null;
            StringBuilder stringBuilder = new StringBuilder(8192);
            int originalLength = 8192;

            if (Get(stringBuilder, ref originalLength, name, null, null, null))
            {
                if (originalLength > 8192)
                {
                    stringBuilder = new StringBuilder(originalLength);
                    if (!Get(stringBuilder, ref originalLength, name, null, null, null))
                        return false;
                }
                result = stringBuilder.ToString();
                return true;
            }
            return false;
        }        
        #endregion
    }
}
