/*
 * Holds process-wide metadata settings: a revision number, a developer-mode flag read from the
 * local machine registry and cached, and a one-time registration that writes a reporting key onto
 * a caller-supplied type. All state is static and shared by every caller.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    public static class MetadataVersion
    {
        /// <summary>
        /// Null means not yet read; once set, later registry changes are not seen.
        /// </summary>
        private static Boolean? _isDeveloperVersion; // = null; ist defaultmässig null
        private static Boolean _isReportingInitialized;

        public static Int32 Revision = 14;

        public static Boolean IsDeveloperVersion
        {
            get
            {
                if (_isDeveloperVersion.HasValue == false)
                {                    
                    try
                    {
                        // Reads from HKEY_LOCAL_MACHINE; the registry key is disposed on leaving.
                        using (Microsoft.Win32.RegistryKey key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(@"Software\Sage\Office Line\MetadataOptions"))
                        {
                            if (key == null)
                            {
                                _isDeveloperVersion = false;
                                return false;
                            }

                            // A missing value yields the default 0, so the flag is true only for a
                            // present nonzero value, e.g. 1.
                            Int32 isDeveloperVersion = (Int32)key.GetValue("IsDeveloperVersion", 0);                        
                            _isDeveloperVersion = !(isDeveloperVersion == 0);
                        }
                    }
                    catch
                    {
                        //Keine weitere Aktion. Der Registry-Eintrag muss in der Form dw werden, damit die Entwicklungstest klappen.                                                
                        _isDeveloperVersion = false;
                    }
                }

                return _isDeveloperVersion.Value;
            }
        }



        private static readonly object RegisterLock = new object();
        /// <summary>
        /// Only Report is accepted; the lock and the flag make the reflected assignment run once
        /// per process even with concurrent callers.
        /// </summary>
        public static void RegisterType(Enumerations.PartType partType, Type licenseType)
        {
            try
            {
                lock (RegisterLock)
                {
                    switch (partType)
                    {
                        case Enumerations.PartType.Report:
                            if (_isReportingInitialized == false)
                            {
                                // Key must be a public static settable property on licenseType,
                                // otherwise this throws and the catch below reports it.
                                licenseType.GetProperty("Key").SetValue(null, "<REPORTING_LICENSE_KEY>");
                                _isReportingInitialized = true;
                            }
                            break;

                        default:  throw new Exception();
                    }
                }
            }
            catch
            {
                // Every failure, including the throw for an unsupported part type, surfaces as
                // this generic exception, and the original is discarded.
                throw new Exception("Invalid License!");
            }
        }
    }
}
