using System.Diagnostics.CodeAnalysis;
using Renlarex.Core.Licensing;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// Handles the license requests for the current application.
    /// </summary>
    public static class LicenseService
    {
        /// <summary>
        /// These are two independent service instances. One reads the regular license; the other
        /// reads the subscription license stored under its own registry value. Each builds its
        /// adapter, policy and info lazily on first use.
        /// </summary>
        private static readonly LicenseServiceImp _licenseServiceImp = new LicenseServiceImp(false);
        private static readonly LicenseServiceImp _subscriptionLicenseServiceImp = new LicenseServiceImp(true);

        /// <summary>
        /// Gets the instance for license information
        /// </summary>
        /// <value>The licens info.</value>
        public static LicenseInfo LicenseInfo
        {
            get { return _licenseServiceImp.Info; }
        }

        /// <summary>
        /// Gets the unterlying license adapter 
        /// </summary>
        /// <value>The license adapter.</value>
        public static ILicenseAdapter LicenseAdapter
        {
            get { return _licenseServiceImp.Adapter; }
        }


        /// <summary>
        /// Gets the license info for subscription licenses.
        /// </summary>
        /// <remarks>The subscription license is stored seperatly</remarks>
        /// <value>The license info for subscription licenses.</value>
        public static LicenseInfo SubscriptionLicenseInfo
        {
            get { return _subscriptionLicenseServiceImp.Info; }
        }

        /// <summary>
        /// Gets the underlying license adapter for subscription licenses
        /// </summary>
        /// <value>The license adapter.</value>
        public static ILicenseAdapter SubscriptionLicenseAdapter
        {
            get { return _subscriptionLicenseServiceImp.Adapter; }
        }

        /// <summary>
        /// Clears the internally cached license configurations.
        /// </summary>
        public static void Clear()
        {
            // Clear empties the cached license items of both services but keeps the objects. Reset
            // discards them, so the next access builds new ones.
            _licenseServiceImp.Clear();
            _subscriptionLicenseServiceImp.Clear();
        }

        /// <summary>
        /// Resets the license services.
        /// </summary>
        public static void Reset()
        {
            _licenseServiceImp.Reset();
            _subscriptionLicenseServiceImp.Reset();
        }

        /// <summary>
        /// Validates the license for an application .
        /// </summary>
        /// <param name="applicationToken">The application token.</param>
        public static void ValidateLicense(ApplicationToken applicationToken)
        {
            ValidateLicense(applicationToken, false);
        }

        /// <summary>
        /// Validates the subscription license for an application .
        /// </summary>
        /// <param name="applicationToken">The application token.</param>
        public static void ValidateSubscriptionLicense(ApplicationToken applicationToken)
        {
            ValidateLicense(applicationToken, true);
        }

        /// <summary>
        /// Throws InvalidLicenseException carrying the license's failure reason when the license
        /// failed; a passing check returns silently.
        /// </summary>
        private static void ValidateLicense(ApplicationToken applicationToken, bool useSubscription)
        {
            if (applicationToken == null)
                throw new System.ArgumentNullException(nameof(applicationToken));

            ILicense license;

            // Both paths use the same lookup and differ only in which storage backs it.
            if (useSubscription)
                license = SubscriptionLicenseInfo.GetLicense(applicationToken);
            else
                license = LicenseInfo.GetLicense(applicationToken);
            // Only Failed is checked here, not IsValid.
            if (license.Failed)
                throw new InvalidLicenseException(license.ReasonForFailure);
        }

        /// <summary>
        /// Gets a value from the license for the given version and product code.
        /// </summary>
        public static bool GetValue(out string result, string name, int version, int productCode)
        {
            return LicenseManager.GetValue(out result, name, version, productCode, null);
        }

        /// <summary>
        /// Gets the a plain text description of the configured license data.
        /// </summary>
        /// <param name="license">An instance of a license class to retrieve information from.</param>
        /// <returns>A description.</returns>
        /// <remarks>Uses "Setup" as the <see cref="LicenseManager.GetLicenseDescription(ILicenseDataStorage,string)"/> format value.</remarks>
        [SuppressMessage("Microsoft.Globalization", "CA1303:DoNotPassLiteralsAsLocalizedParameters", MessageId = "Setup")]
        public static string GetLicenseDescription(ILicenseDataStorage license)
        {
            return GetLicenseDescription(license, "Setup");
        }

        /// <summary>
        /// Gets the a plain text description of the configured license data.
        /// </summary>
        /// <param name="license">An instance of a license class to retrieve information from.</param>
        /// <param name="format">A defined formatting string.</param>
        /// <returns>A description.</returns>
        public static string GetLicenseDescription(ILicenseDataStorage license, string format)
        {
            return LicenseManager.GetLicenseDescription(license, format);
        }

        /// <summary>
        /// Gets the a plain text description of the configured license data.
        /// </summary>
        /// <param name="license">An instance of a license class to retrieve information from.</param>
        /// <returns>A description.</returns>
        /// <remarks>Uses "Setup" as the <see cref="LicenseManager.GetLicenseDescription(ILicenseDataStorage,string)"/> format value.</remarks>
        [SuppressMessage("Microsoft.Globalization", "CA1303:DoNotPassLiteralsAsLocalizedParameters", MessageId = "Setup")]
        public static string GetLicenseDescription(string license)
        {
            return GetLicenseDescription(license, "Setup");
        }

        /// <summary>
        /// Gets the a plain text description of the configured license data.
        /// </summary>
        /// <param name="license">An instance of a license class to retrieve information from.</param>
        /// <param name="format">A defined formatting string.</param>
        /// <returns>A description.</returns>
        public static string GetLicenseDescription(string license, string format)
        {
            return LicenseManager.GetLicenseDescription(license, format);
        }
    }
}
