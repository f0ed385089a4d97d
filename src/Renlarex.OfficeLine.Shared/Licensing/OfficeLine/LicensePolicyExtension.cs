/*
 * Builds a License for one application token and product line from any ILicenseDataStorage by
 * wrapping the storage in a LicenseAdapter and asking a LicensePolicy for the matching item.
 */
using System.Diagnostics.CodeAnalysis;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Licensing;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Helpers;

namespace Renlarex.Licensing.OfficeLine
{
	internal static class LicensePolicyExtension
	{
        /// <summary>
        /// Never returns null. A missing licence item becomes an invalid licence carrying the
        /// LicenseNotFound message, not an exception.
        /// </summary>
        internal static License CreateLicenseFromDifferentStorage(this ILicenseDataStorage storage, ApplicationToken applicationToken, LicenseProductLine productLine, int version)
        {
            // The same version number goes both to the policy and to the item lookup below.
            var licensePolicy = new LicensePolicy(new LicenseAdapter(storage), version);
            License license;
            LicenseItem licenseItem = licensePolicy.TryGetLicenseItem(applicationToken, productLine, version);
            if (licenseItem == null)
            {
                license = License.NewInvalidLicense(applicationToken, Renlarex.OfficeLine.Shared.Properties.Resources.LicenseNotFound);
            }
            else
            {
                // A found item is passed to License with no further checks here.
                license = new License(applicationToken, licenseItem);
            }

            return license;
        }
    }
}
