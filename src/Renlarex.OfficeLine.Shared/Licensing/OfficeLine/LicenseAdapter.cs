using System;
using System.IO;
using Renlarex.Core.Licensing;
using Renlarex.OfficeLine.Shared;
using Properties = Renlarex.OfficeLine.Shared.Properties.Resources;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// Abstracts the license to a more casual form
    /// </summary>
    public class LicenseAdapter: ILicenseAdapter
    {
        /// <summary>
        /// Holds only valid license items. Absent or invalid items are never cached, so every miss
        /// reads the storage again.
        /// </summary>
        private readonly LicenseItemCollection _licenseItemCache = new LicenseItemCollection();

        private readonly ILicenseDataStorage _licenseDataStorage;

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseAdapter"/> class.
        /// </summary>
        /// <param name="licenseDataStorage">license data storage</param>
        public LicenseAdapter(ILicenseDataStorage licenseDataStorage)
        {
            if (licenseDataStorage == null)
                throw new ArgumentNullException(nameof(licenseDataStorage));

            _licenseDataStorage = licenseDataStorage;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseAdapter"/> class.
        /// </summary>
        /// <param name="licenseData">license data in plain text as a string</param>
        public LicenseAdapter(string licenseData)
        {
            if (licenseData == null)
                throw new ArgumentNullException(nameof(licenseData));

            // Wraps the text in a string-backed storage, so all reads go through the same reader
            // path.
            _licenseDataStorage = new LicenseDataStorageString(licenseData);
        }

        /// <summary>
        /// Tries to get a license item
        /// </summary>
        /// <param name="productLine">The product line</param>
        /// <param name="productCode">The application token/license product code for the application</param>
        /// <param name="version">The version to read for</param>
        /// <returns>An instance of <see cref="LicenseItem"/> class if the license item has been found, otherwise null</returns>
        public LicenseItem TryGetLicenseItem(int productLine, int productCode, int version)
        {
            LicenseItem licenseItem;
            // The cache is keyed by product line, product code and version.
            if (_licenseItemCache.TryGetValue(productLine, productCode, version, out licenseItem))
                return licenseItem;

            return TryGetLicenseItem(_licenseDataStorage, productLine, productCode, version);
        }

        private LicenseItem TryGetLicenseItem(ILicenseDataStorage storage, int productLine, int productCode, int version)
        {
            LicenseItem licenseItem = null;
            LicenseReader reader = null;

            if (storage == null)
                return licenseItem;

            try
            {
                // Any reader or parse exception is swallowed, so a broken license shows up as a
                // missing item. The reader is disposed either way.
                reader = LicenseManager.ExecuteReader(storage);

                licenseItem = reader.GetLicenseItem(productLine, productCode, version);
            }
            catch (Exception) //if we encounter invalid license, we want to display normal invalid license message to user
            {
                // swallow, licenseItem already set to null
            }
            finally
            {
                if (reader != null)
                    reader.Dispose();
            }

            if (licenseItem != null)
            {
                if (licenseItem.IsValid)
                {
                    // Checked against the item's own key, which is what later lookups match on.
                    if (!_licenseItemCache.Contains(licenseItem.ProductLine, licenseItem.ProductCode, licenseItem.Version))
                        _licenseItemCache.Add(licenseItem);
                }
                else
                {
                    //Collection does not allow invalid license items
                    licenseItem = null;
                }
            }
            return licenseItem;
        }

        /// <summary>
        /// Gets the license customer info
        /// </summary>
        /// <returns>An instance of <see cref="LicenseCustomerInfo"/> describing the customer which the current license is issued for.</returns>
        public LicenseCustomerInfo GetLicenseCustomerInfo()
        {
            // Unlike item lookup, these reads let reader exceptions propagate.
            using (LicenseReader reader = LicenseManager.ExecuteReader(_licenseDataStorage))
            {
                return reader.GetCustomerInfo();
            }
        }

        /// <summary>
        /// Gets the license description.
        /// </summary>
        /// <returns>An textual description of the license</returns>
        /// <remarks>Uses "Setup" as the <see cref="LicenseManager.GetLicenseDescription(ILicenseDataStorage,string)"/> format value.</remarks>
        public string GetLicenseDescription()
        {
            using (LicenseReader reader = LicenseManager.ExecuteReader(_licenseDataStorage))
            {
                return reader.GetDescription("Setup");
            }
        }

        /// <summary>
        /// Gets the XML (full license template) of the current license.
        /// </summary>
        /// <returns>An xml license template</returns>
        public string GetLicenseXml()
        {
            return _licenseDataStorage.GetLicenseData();
        }

        /// <summary>
        /// Clears the internally cached license configurations.
        /// </summary>
        public void Clear()
        {
            _licenseItemCache.Clear();
        }

        /// <summary>
        /// Replaces the current license with a new one and clears the cache.
        /// </summary>
        /// <param name="newLicenseFile">new license file</param>
        public void ReplaceCurrentLicense(string newLicenseFile)
        {
            if (string.IsNullOrEmpty(newLicenseFile))
                throw new ArgumentNullException(nameof(newLicenseFile));

            if (!File.Exists(newLicenseFile))
            {
                throw new FileNotFoundException(null, newLicenseFile);
            }

            var newLicenseDataStorage = new LicenseDataStorageFile(newLicenseFile);

            // The new file must contain an item for product code 901 or, failing that, for the
            // Office Line product code, at the current license version. Otherwise nothing is
            // written.
            LicenseItem licenseItem = TryGetLicenseItem(newLicenseDataStorage, (int)LicenseProductLine.OfficeLine, 901, CommonConstants.LicenseVersion);
            if (licenseItem == null)
                licenseItem = TryGetLicenseItem(newLicenseDataStorage, (int)LicenseProductLine.OfficeLine, (int)LicenseProductCode.OLSystem, CommonConstants.LicenseVersion);
            if (licenseItem == null)
                throw new OfficeLineException(Properties.LicenseVersionDoesNotMatch);

            // LicenseManager must also accept the new license over the current one, with 2 as
            // passed. A refusal leaves the stored license unchanged.
            if (LicenseManager.IsLicenseReplaceable(_licenseDataStorage, newLicenseDataStorage, 2))
            {
                // Order matters: write first, then Reset so the storage drops its cached text,
                // then Clear so no item read from the old license is served.
                _licenseDataStorage.SetLicenseData(newLicenseDataStorage.GetLicenseData());

                _licenseDataStorage.Reset();
                Clear();
            }
            else
            {
                throw new OfficeLineException(Properties.LicenseNotReplaceable);
            }
        }

        /// <summary>
        /// Replaces the current license with a new one without the detailed validation checks
        /// which are executed in <see cref="ReplaceCurrentLicense"/> method.
        /// </summary>
        /// <param name="newLicense">new license</param>
        public void ReplaceCurrentLicenseWithoutCheck(string newLicense)
        {
            if (string.IsNullOrEmpty(newLicense))
                throw new ArgumentNullException(nameof(newLicense));

            try
            {
                // There is no version or replaceability check, so any non-empty text is written.
                // Failures are wrapped with the original exception as the inner exception.
                _licenseDataStorage.SetLicenseData(newLicense);

                _licenseDataStorage.Reset();
                Clear();
            }
            catch (Exception ex)
            {
                throw new OfficeLineException(Properties.ErrorChangingLicenseFormat(ex.Message), ex);
            }
        }

        /// <summary>
        /// Merges the current license with another one and clears the cache.
        /// </summary>
        /// <param name="newLicenseFile">license which should be merged with the current one</param>
        /// <exception cref="FileNotFoundException">the file with the new license was not found</exception>
        public void MergeWithCurrentLicense(string newLicenseFile)
        {
            if (string.IsNullOrEmpty(newLicenseFile))
                throw new ArgumentNullException(nameof(newLicenseFile));

            if (!File.Exists(newLicenseFile))
            {
                throw new FileNotFoundException(null, newLicenseFile);
            }

            var storage = new LicenseDataStorageFile(newLicenseFile);
            try
            {
                // The current license comes first in the merge input and the file second. The
                // result replaces the stored license and is followed by the same Reset and Clear
                // as on replace.
                string newLicense = LicenseManager.MergeLicenses(new ILicenseDataStorage[] { _licenseDataStorage, storage });
                _licenseDataStorage.SetLicenseData(newLicense);

                _licenseDataStorage.Reset();
                Clear();
            }
            catch (Exception ex)
            {
                // Only the failure's message is carried into the new exception.
                throw new OfficeLineException(string.Format(Properties.LicenseErrorMerging, ex.Message));
            }
        }

        /// <summary>
        /// Activates the DMS doc types.
        /// </summary>
        /// <param name="dmsArchiveId">The DMS archive id.</param>
        /// <returns>
        /// True if DMS doctype activation was detected and processed. False if no DMS document types were activated within the license.
        /// </returns>
        public bool ActivateDmsDocTypes(string dmsArchiveId)
        {
            if (string.IsNullOrEmpty(dmsArchiveId))
                throw new ArgumentNullException(nameof(dmsArchiveId));

            // The registry path embeds the internal application version, so each version activates
            // its own document types.
            string registryPath = string.Format(@"SOFTWARE\Sage\Office Line\{0}\License", CommonConstants.InternalApplicationVersion);

            return LicenseManager.DmsDocTypeActivate(_licenseDataStorage.GetLicenseData(), registryPath, dmsArchiveId);
        }
    }
}
