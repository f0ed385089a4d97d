using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using JetBrains.Annotations;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Licensing
{
    /// <summary> Einstiegsklasse für den Export DLL-Funktionen. </summary>
    public static class LicenseManager
    {
        #region Member

        /// <summary>
        /// Holds the licence string last opened and the root reader that owns its native handle;
        /// one cached entry at most, replaced on each successful open of different data.
        /// </summary>
        [CanBeNull]
        private static Tuple<string, LicenseReader> _lastLicense = null;
        
        #endregion

        #region Public Methods

        /// <summary>
        /// Erzeugt eine Instanz der LicenseReader-Klasse zu den übergebenen Lizenzdaten.
        /// WICHTIG: Die Klasse hält die Lizenzdaten intern! Die Lebensdauer des Licensereaders ist vom Aufruf der Methode an begrenzt (für jeden Aufruf neuen Reader erzeugen, auch wenn Parameter gleich!)
        /// </summary>
        /// <param name="licenseData"></param>
        /// <returns></returns>
        public static LicenseReader ExecuteReader(string licenseData)
        {
            if (string.IsNullOrEmpty(licenseData))
                throw new ArgumentNullException("licenseData");

            // Read the field once into a local so the null check and both item reads see the same
            // tuple even if another call replaces it meanwhile.
            Tuple<string, LicenseReader> lastData = _lastLicense;
            
            // The same licence string reuses the cached root reader, so the native library parses
            // each distinct licence only once in a row.
            if (lastData != null && lastData.Item1 == licenseData)
            {
                //reuse handle
                return new LicenseReader(lastData.Item2);
            }

            LicenseReader reader = new LicenseReader();
            try
            {
                // Open throws LicenseAccessException when the library cannot be reached or the
                // data is rejected; nothing is cached in that case.
                reader.Open(licenseData);
            }
            catch
            {
                // Releases any handle created before the failure; Close only acts on a positive
                // handle, so it does nothing if creation itself failed.
                reader.Close();
                throw;
            }

            // Only a successfully opened root is cached; the previous root is dropped without
            // Close, leaving its release to its finalizer.
            _lastLicense = new Tuple<string, LicenseReader>(licenseData, reader);
            // Returns a child, never the root itself, so a caller's using block cannot close the
            // handle held in the cache.
            return new LicenseReader(reader);
        }


        /// <summary>
        /// Erzeugt eine Instanz der LicenseReader-Klasse zu den übergebenen Lizenzdaten.
        /// WICHTIG: Die Klasse hält die Lizenzdaten intern! Die Lebensdauer des Licensereaders ist vom Aufruf der Methode an begrenzt (für jeden Aufruf neuen Reader erzeugen, auch wenn Parameter gleich!)
        /// </summary>
        /// <param name="licenseDataStorage"></param>
        /// <returns></returns>
        public static LicenseReader ExecuteReader(ILicenseDataStorage licenseDataStorage)
        {
            if (licenseDataStorage == null)
                throw new ArgumentNullException("licenseDataStorage");

            var licenseData = licenseDataStorage.GetLicenseData();
            return ExecuteReader(licenseData);
        }

        /// <summary>
        /// Validiert die übergebenen Lizenzdaten und gibt true im falle einer erfolgreichen Prüfung zurück. 
        /// Achtung: findet auch im Fehlerfall (invalide Lizenz-Daten) keine Exception oder sonstiges Statement, sondern es wird false zurückgegeben!
        /// </summary>
        /// <param name="licenseData"></param>
        /// <returns>true/false</returns>
        public static bool ValidateLicenseData(string licenseData)
        {
            if (string.IsNullOrEmpty(licenseData))
                return false;

            try
            {
                // Opening the reader is the whole check; a successful open also fills or keeps the
                // cache. Exceptions other than LicenseAccessException still propagate.
                ExecuteReader(licenseData);
                return true;
            }
            catch (LicenseAccessException)
            {
                return false;
            }
        }

        /// <summary> Prüft die Lizenz mit Hilfe des LicenseServices ab, und prüft, ob eine Lizenzvereinbarungsdialog angezeigt werden muss.</summary>
        public static bool ShowLicenseAgreementDialog()
        {
            // A handle of zero or below means the native object could not be created; this is
            // reported as "no dialog" rather than an error.
            var licInfo = SafeNativeMethods.Create("LicenseInfo");
            if (licInfo <= 0)
                return false;
            try
            {
                // Buffer size is passed by ref and may be changed by the native call; 1024
                // characters is enough for the numeric flag read here.
                var length = 1024;
                var sb = new StringBuilder(length);

                if (SafeNativeMethods.Get(sb, ref length, licInfo, "LicenseAgreement.Dialog", "", "", "", "", "", "", ""))
                {
                    int value;
                    // A non-numeric reply counts as "no dialog"; any non-zero number means the
                    // dialog must be shown.
                    if (!int.TryParse(sb.ToString(), out value))
                        return false;
                    return value != 0;
                }
            }
            finally
            {
                // Runs on every path after a successful create, including the early returns inside
                // the try.
                SafeNativeMethods.Release(licInfo);
            }
            return false;
        }

        /// <summary> Prüft die Lizenz mit Hilfe des LicenneServices ab, und liefert ggf. den aktullen Text der Lizenzvereinbarung zurück. </summary>
        public static string GetLicenseAgreementText()
        {
            var licInfo = SafeNativeMethods.Create("LicenseInfo");
            if (licInfo <= 0)
                return null;
            try
            {
                // 32767 characters caps the agreement text; the same buffer size is used for all
                // long text reads in this component.
                var length = 32767;
                var sb = new StringBuilder(length);

                if (SafeNativeMethods.Get(sb, ref length, licInfo, "LicenseAgreement.Text", "", "", "", "", "", "", ""))
                {
                    return sb.ToString();
                }
            }
            finally
            {
                SafeNativeMethods.Release(licInfo);
            }
            return null;
        }

        /// <summary> Liefert Beschreibende Informationen (z.B. Bezeichnung) aus den Daten aktuell angewendeten Lizenzdatensatz für den out-Paramenter zurück. Je nach Bedarf können bis zu 3 Parameter angegeben werden, die ggf. die angeforderte Information konkretisieren, wie zb eine Produktnummer für zusätzliche Bedingungsdaten. Der Rückgabewert gibt an, ob eine Auswertung erfolgreich war.</summary>
        public static bool GetValue(out string result, string name, object param1, object param2, object param3)
        {
            var length = 32767;
            var sb = new StringBuilder(length);

            // Handle 0 queries the library's currently applied licence rather than a handle
            // created here. Null parameters become empty strings; others use invariant formatting.
            if (SafeNativeMethods.Get(sb, ref length, 0, name, LicenseReader.ConvertParam(param1), LicenseReader.ConvertParam(param2),
                LicenseReader.ConvertParam(param3), "", "", "", ""))
            {
                result = sb.ToString();
                return true;
            }

            result = null;
            return false;
        }

        public static string MergeLicenses(IEnumerable<ILicenseDataStorage> licenses)
        {
            if (licenses == null)
                throw new ArgumentNullException("licenses");
            List<String> licenseData = new List<String>();
            foreach (var license in licenses)
            {
                // Each storage is read in enumeration order; the first entry becomes the base
                // record in the string overload below.
                licenseData.Add(license.GetLicenseData());
            }
            return LicenseManager.MergeLicenses(licenseData);
        }

        /// <summary> Führt mehrere Lizenzdatensätze, die an den entsprechenden Parameter erfolgen, zu einem Datensatz zusammen und liefert ihn zurück.</summary>
        public static string MergeLicenses(IEnumerable<string> licenses)
        {
            if (licenses == null)
                throw new ArgumentNullException("licenses");

            int index = 0;
            var licenseHandle = SafeNativeMethods.Create("LicenseInfo");
            // Only exactly 0 is treated as failure here, unlike the "<= 0" checks in the agreement
            // methods.
            if (licenseHandle == 0)
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);

            try
            {
                foreach (string license in licenses)
                {
                    // The first record is set as "Source", each further one added with
                    // "Source.Add". An empty sequence sets nothing and the current "Source" value
                    // is returned as is.
                    string valueName = index == 0 ? "Source" : "Source.Add";
                    if (!SafeNativeMethods.Set(licenseHandle, valueName, license, "", "", "", "", "", ""))
                    {
                        // The error code is read from the same handle right after the failed Set,
                        // before release, so it reflects that record.
                        int errorCode = SafeNativeMethods.GetInt32(licenseHandle, "License.ErrorCode","" ,"", "");
                        throw new LicenseAccessException(Properties.Resources.LicenseExceptionMessageInvalidData, errorCode);
                    }
                    index++;
                }

                // Reads the merged record back from the handle, capped at 32767 characters.
                return SafeNativeMethods.GetString(licenseHandle, 32767, "Source", "", "", "");
            }
            finally
            {
                SafeNativeMethods.Release(licenseHandle);
            }
        }

        /// <summary> Aktiviert mit der übergebenen Lizenz einen DMS-Dokumenttyp für die angegebene Ablage. Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist. </summary>
        public static bool DmsDocTypeActivate(string license, string dmsServerName, string dmsArchiveId)
        {
            if (string.IsNullOrEmpty(license))
                throw new ArgumentNullException("license");
            if (string.IsNullOrEmpty(dmsServerName))
                throw new ArgumentNullException("dmsServerName");
            if (string.IsNullOrEmpty(dmsArchiveId))
                throw new ArgumentNullException("dmsArchiveId");

            var licenseHandle = SafeNativeMethods.Create("LicenseInfo");

            if (licenseHandle == 0)
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);

            try
            {
                // Returns the library's success flag directly; a false result carries no error
                // code.
                return SafeNativeMethods.Execute(licenseHandle, "DMS.ERP.License.DocType.Activate", dmsServerName, license, dmsArchiveId);
            }
            finally
            {
                SafeNativeMethods.Release(licenseHandle);
            }
        }

        /// <summary> Aktiviert mit der übergebenen Lizenz einen externen Benutzer für den angegebenen DMS-Server. Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist. </summary>
        public static bool DmsExternalUserActivate(string license, string dmsServerName)
        {
            if (string.IsNullOrEmpty(license))
                throw new ArgumentNullException("license");
            if (string.IsNullOrEmpty(dmsServerName))
                throw new ArgumentNullException("dmsServerName");

            var licenseHandle = SafeNativeMethods.Create("LicenseInfo");

            if (licenseHandle == 0)
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);

            try
            {
                // The external-user activation has no archive, so the third argument is passed as
                // an empty string.
                return SafeNativeMethods.Execute(licenseHandle, "DMS.ERP.License.ExternalUser.Activate", dmsServerName, license, "");
            }
            finally
            {
                SafeNativeMethods.Release(licenseHandle);
            }
        }

        /// <summary>
        /// Prüft, ob die license mit der daten(Datensatz )von der initialLicense ersetzt werden kann.
        /// </summary>
        /// <param name="initialLicense">aktuelle Lizenzdatei</param>
        /// <param name="newLicense">angebotene (ggf. gekürzte) Lizenzdatei</param>
        /// <returns> Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist.</returns>
        public static bool IsLicenseReplaceable(ILicenseDataStorage initialLicense, ILicenseDataStorage newLicense, int skipError)
        {
            if (initialLicense == null)
                throw new ArgumentNullException("initialLicense");
            if (newLicense == null)
                throw new ArgumentNullException("newLicense");

            return IsLicenseReplaceable(initialLicense.GetLicenseData(), newLicense.GetLicenseData(), skipError);
        }

        /// <summary>
        /// Prüft, ob die license mit der daten(Datensatz )von der initialLicense ersetzt werden kann.
        /// </summary>
        /// <param name="initialLicense">aktuelle Lizenzdatei</param>
        /// <param name="newLicense">angebotene (ggf. gekürzte) Lizenzdatei</param>
        /// <returns> Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist.</returns>
        public static bool IsLicenseReplaceable(ILicenseDataStorage initialLicense, ILicenseDataStorage newLicense)
        {
            if (initialLicense == null)
                throw new ArgumentNullException("initialLicense");
            if (newLicense == null)
                throw new ArgumentNullException("newLicense");

            // Skip code 0 means no error is skipped.
            return IsLicenseReplaceable(initialLicense.GetLicenseData(), newLicense.GetLicenseData(), 0);
        }

        /// <summary>
        /// Prüft, ob die Lizenzdaten (Datensatz) von der initialLicense ersetzt werden können.
        /// </summary>
        /// <param name="initialLicense">aktuelle Lizenzdaten zu einem Medium</param>
        /// <param name="newLicense">angebotene (ggf. gekürzte) Lizenzdaten für das gleiche Medium</param>
        /// <param name="skipError">Fehlercode, der bei der Prüfung übergangen werden soll; 0 für keinen.</param>
        /// <returns> Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist.</returns>
        public static bool IsLicenseReplaceable(string initialLicense, string newLicense, int skipError)
        {
            if (string.IsNullOrEmpty(initialLicense))
                throw new ArgumentNullException("initialLicense");
            if (string.IsNullOrEmpty(newLicense))
                throw new ArgumentNullException("newLicense");

            var licenseHandle = SafeNativeMethods.Create("LicenseInfo");
            if (licenseHandle == 0)
                throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);

            try
            {
                // The current licence must load first; a rejected initial record throws instead of
                // returning false.
                if (!SafeNativeMethods.Set(licenseHandle, "Source", initialLicense, "", "", "", "", "", ""))
                {
                    int errorCode = SafeNativeMethods.GetInt32(licenseHandle, "License.ErrorCode","" ,"", "");
                    throw new LicenseAccessException(Properties.Resources.LicenseExceptionMessageInvalidData, errorCode);
                }

                // 0 is sent as an empty string, any other code in its decimal text, e.g. 17
                // becomes "17", as the fourth Set argument.
                var skipMsg = skipError == 0 ? string.Empty : Convert.ToString(skipError);

                // Only the replace step yields false; invalid new data is reported as false rather
                // than thrown.
                return SafeNativeMethods.Set(licenseHandle, "Source.Replace", newLicense, "", skipMsg, "", "", "", "");
            }
            finally
            {
                SafeNativeMethods.Release(licenseHandle);
            }
        }

        /// <summary>
        /// Prüft, ob die license mit der daten(Datensatz )von der initialLicense ersetzt werden kann.
        /// </summary>
        /// <param name="initialLicense">aktuelle Lizenzdaten zu einem Medium</param> 
        /// <param name="newLicense">angebotene (ggf. gekürzte) Lizenzdaten für das gleiche Medium</param>
        /// <returns> Der Rückgabewert ist true, wenn die Verarbeitung einwandfrei ist.</returns>
        public static bool IsLicenseReplaceable(string initialLicense, string newLicense)
        {
            return IsLicenseReplaceable(initialLicense, newLicense, 0);
        }

        /// <summary>
        /// Gibt die Beschreibung der Lizenz bzw. der Lizenzen als Formatierten string aus.
        /// </summary>
        /// <param name="license">Lizenzdatei als ILicenseDataStorage format</param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string GetLicenseDescription(ILicenseDataStorage license, string format)
        {
            if (license == null)
                throw new ArgumentNullException("license");

            return LicenseManager.GetLicenseDescription(license.GetLicenseData(), format);
        }

        /// <summary>
        /// Gibt die Beschreibung der Lizenz bzw. der Lizenzen als Formatierten string aus.
        /// </summary>
        /// <param name="license">Lizenzdatei</param>
        /// <param name="format"></param>
        /// <returns></returns>
        public static string GetLicenseDescription(string license, string format)
        {
            if (string.IsNullOrEmpty(license))
                throw new ArgumentNullException("license");

            if (string.IsNullOrEmpty(format))
                throw new ArgumentNullException("format");

            string description;
            // Goes through ExecuteReader, so a description request also fills or reuses the cached
            // licence handle; the child reader is disposed here without closing that handle.
            using(var reader = LicenseManager.ExecuteReader(license))
            {
                description = reader.GetDescription(format);
            }

            return description;
        }

        #endregion
    }
}
