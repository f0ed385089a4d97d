using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Security;
using System.Text;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Licensing
{
    /// <summary>
    /// This suppresses the runtime's security stack walk on every native call into the licensing
    /// library.
    /// </summary>
    [SuppressUnmanagedCodeSecurity]
    internal static class SafeNativeMethods
    {
        [DllImport("kernel32.dll", EntryPoint = "LoadLibrary")]
        public static extern IntPtr LoadLibrary(string dllToLoad);

        /// <summary>
        /// All License.dll entry points take the integer handle from Create. Signature.Verify
        /// passes -1 in place of a handle.
        /// </summary>
        [DllImport("License.dll", EntryPoint = "Create")]
        private static extern int CreateNative(string licenseObject);

        /// <summary>
        /// Without the library no object is created: the handle is 0, which the callers report
        /// as a failed library access.
        /// </summary>
        internal static int Create(string licenseObject)
        {
            try
            {
                return CreateNative(licenseObject);
            }
            catch (DllNotFoundException)
            {
                return 0;
            }
            catch (EntryPointNotFoundException)
            {
                return 0;
            }
        }

        [DllImport("License.dll", EntryPoint = "Release")]
        internal static extern void Release(int hLicense);

        [DllImport("License.dll", EntryPoint = "Set")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Set(int hLicense, string param1, string param2, string param3, string param4, string param5, string param6, string param7, string param8);

        [DllImport("License.dll", EntryPoint = "Get")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Get(StringBuilder result, ref int resultLength, int hLicense, string param1, string param2, string param3, string param4, string param5, string param6, string param7, string param8);

        [DllImport("License.dll", EntryPoint = "Execute")]
        [return: MarshalAs(UnmanagedType.VariantBool)]
        internal static extern bool Execute(int hLicense, string name, string param1, string param2, string param3);

        /// <summary>
        /// Loading the registered COM DLL by full path before the first P/Invoke means a later
        /// "License.dll" import binds to the module already loaded under that name. It then does
        /// not bind to one found by the normal search order. If no path is registered or the file
        /// is absent, the normal search applies.
        /// </summary>
        static SafeNativeMethods()
        {
            string filename = COMInteropHelper.GetRegisteredComDllPathByProgId("LicenseLib.License");

            // Manually load the DLL of the license library to make sure the correct version is loaded
            if (!String.IsNullOrEmpty(filename) && File.Exists(filename))
            {
                LoadLibrary(filename);
            }
        }

        /// <summary>
        /// Abfrage einer beliebigen Methode oder Eigenschaft
        /// </summary>
        /// <param name="licenseHandle">das Handle auf eine Instanz der Lizenzbibliothek</param>
        /// <param name="resultBufferLength">die Größe des internen Puffers, mit dem der Ergebniswert zurückgegeben wird</param>
        /// <param name="name">der Name des abzurufenden Wertes</param>
        /// <param name="param1">der erste Parameter für den abzurufenden Wert</param>
        /// <param name="param2">der zweite Parameter für den abzurufenden Wert</param>
        /// <param name="param3">der dritte Parameter für den abzurufenden Wert</param>
        /// <param name="param4">der vierte Parameter für den abzurufenden Wert</param>
        /// <param name="param5">der fünfte Parameter für den abzurufenden Wert</param>
        /// <param name="param6">der sechste Parameter für den abzurufenden Wert</param>
        /// <param name="param7">der siebte Parameter für den abzurufenden Wert</param>
        /// <returns>der Ergebniswert als string; null, wenn die Abfrage fehlschlug</returns>
        internal static string GetValue(int licenseHandle, int resultBufferLength, string name, string param1, string param2, string param3, string param4, string param5, string param6, string param7)
        {
            // Buffer-Länge kopieren, falls ein neuer Puffer reserviert wird
            int start = resultBufferLength;
            // The library writes into this buffer and reports the length it needs through
            // resultBufferLength.
            StringBuilder retValue = new StringBuilder(resultBufferLength);

            // Abfrage ausführen
            if (!Get(retValue, ref resultBufferLength, licenseHandle, name, param1, param2, param3, param4, param5, param6, param7))
            {
                // A false result from the first Get means the query itself failed, and null
                // reports that to callers.
                return null;
            }

            // Prüfen ob neuer Puffer erforderlich
            if (resultBufferLength > start)
            {
                // Two-pass read: if the library needed more room, for example 250 characters for a
                // starting buffer of 100, the query is repeated with exactly that size. The result
                // of the second call is not checked.
                retValue = new StringBuilder(resultBufferLength);
                Get(retValue, ref resultBufferLength, licenseHandle, name, param1, param2, param3, param4, param5, param6, param7);
            }

            // Ergebnis zurückgeben
            return retValue.ToString();
        }

        /// <summary>
        /// Abfrage einer beliebigen Methode oder Eigenschaft
        /// </summary>
        /// <param name="licenseHandle">das Handle auf eine Instanz der Lizenzbibliothek</param>
        /// <param name="name">der Name des abzurufenden Wertes</param>
        /// <param name="param1">der erste Parameter für den abzurufenden Wert</param>
        /// <param name="param2">der zweite Parameter für den abzurufenden Wert</param>
        /// <param name="param3">der dritte Parameter für den abzurufenden Wert</param>
        /// <returns>der Ergebniswert als string</returns>
        internal static string GetString(int licenseHandle, string name, string param1, string param2, string param3)
        {
            // The default buffer is 100 characters. Longer values are still returned through the
            // regrow in GetValue.
            return GetString(licenseHandle, 100, name, param1, param2, param3);
        }

        /// <summary>
        /// Abfrage einer beliebigen Methode oder Eigenschaft
        /// </summary>
        /// <param name="licenseHandle">das Handle auf eine Instanz der Lizenzbibliothek</param>
        /// <param name="resultBufferLength">die Größe des internen Puffers, mit dem der Ergebniswert zurückgegeben wird</param>
        /// <param name="name">der Name des abzurufenden Wertes</param>
        /// <param name="param1">der erste Parameter für den abzurufenden Wert</param>
        /// <param name="param2">der zweite Parameter für den abzurufenden Wert</param>
        /// <param name="param3">der dritte Parameter für den abzurufenden Wert</param>
        /// <returns>der Ergebniswert als string</returns>
        internal static string GetString(int licenseHandle, int resultBufferLength, string name, string param1, string param2, string param3)
        {
            string value = SafeNativeMethods.GetValue(licenseHandle, resultBufferLength, name, param1, param2, param3, "", "", "", "");
            if (value == null)
            {
                // A failed query becomes an empty string, so callers cannot tell it apart from an
                // empty value.
                return string.Empty;
            }
            return value;
        }

        /// <summary>
        /// Abfrage einer beliebigen Methode oder Eigenschaft
        /// </summary>
        /// <param name="licenseHandle">das Handle auf eine Instanz der Lizenzbibliothek</param>
        /// <param name="name">der Name des abzurufenden Wertes</param>
        /// <param name="param1">der erste Parameter für den abzurufenden Wert</param>
        /// <param name="param2">der zweite Parameter für den abzurufenden Wert</param>
        /// <param name="param3">der dritte Parameter für den abzurufenden Wert</param>
        /// <returns>der Ergebniswert als integer</returns>
        internal static int GetInt32(int licenseHandle, string name, string param1, string param2, string param3)
        {
            int retValue;
            string resultString = GetValue(licenseHandle, 100, name, param1, param2, param3, "", "", "", "");
            if (resultString == null)
            {
                // A failed query and a non-numeric answer both give 0, the same as a real zero.
                return 0;
            }
            if (!int.TryParse(resultString, out retValue))
            {
                return 0;
            }
            return retValue;
        }

        /// <summary>
        /// Abfrage einer beliebigen Methode oder Eigenschaft
        /// </summary>
        /// <param name="licenseHandle">das Handle auf eine Instanz der Lizenzbibliothek</param>
        /// <param name="name">der Name des abzurufenden Wertes</param>
        /// <param name="param1">der erste Parameter für den abzurufenden Wert</param>
        /// <param name="param2">der zweite Parameter für den abzurufenden Wert</param>
        /// <param name="param3">der dritte Parameter für den abzurufenden Wert</param>
        /// <returns>der Ergebniswert als Datum</returns>
        internal static DateTime GetDateTime(int licenseHandle, string name, string param1, string param2, string param3)
        {
            // Wert ermitteln
            int id = SafeNativeMethods.GetInt32(licenseHandle, name, param1, param2, param3);

            // Ergebnis prüfen
            if (id == 0)
            {
                // 0 means "no date" and is reported as DateTime.MaxValue, not as an error.
                return DateTime.MaxValue;
            }

            // Jahr ermitteln
            int year = id % 10000;
            // The number is read as DDMMYYYY. For example, 15032021 gives year 2021, then 1503
            // gives month 3 and day 15. A nonexistent date makes the DateTime constructor throw
            // ArgumentOutOfRangeException.
            id /= 10000;

            // Monat ermitteln
            int month = id % 100;

            // Tag ermitteln
            int day = id / 100;

            // Rückgabewert erstellen
            return new DateTime(year, month, day);
        }
    }
}
