/*
 * Builds ILicense objects for the Office Line application tokens on top of LicensePolicyBase.
 * CreateLicense dispatches on the token. Several tokens borrow the System license and overwrite
 * its token, client count and mandator count. Others read from a different product line, version
 * or registry storage, and any token not matched takes the default path. That path,
 * InternalCreateLicense, fetches a license item through the base's TryGetLicenseItem and turns a
 * missing item into an invalid license. Otherwise it wraps the item and runs ApplyRules, which
 * adjusts mandators and options from the System item and adds extra rules for the Rewe and Abf
 * tokens.
 */
using System;
using System.Linq;
using Renlarex.Core.Licensing;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Properties = Renlarex.OfficeLine.Shared.Properties.Resources;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// Policy for Office Line
    /// </summary>
    public class LicensePolicy : LicensePolicyBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="LicensePolicy"/> class.
        /// </summary>
        /// <param name="licenseAdapter">License adapter.</param>
        /// <param name="version">Version to cache</param>
        public LicensePolicy(ILicenseAdapter licenseAdapter, int version)
            : base(licenseAdapter, version)
        {
        }

        /// <summary>
        /// Creates the license for an application
        /// </summary>
        /// <param name="applicationToken">Application token for application to create the license for</param>
        /// <returns>The new license instance</returns>
        protected override ILicense CreateLicense(ApplicationToken applicationToken)
        {
            // A null token fails here, before any license item is looked up.
            if (applicationToken == null)
                throw new ArgumentNullException(nameof(applicationToken));

            // The license is derived from the System license. Only a valid result is renamed to
            // Zeitwirtschaft and given the fixed client and mandator counts. An invalid one is
            // returned unchanged, still carrying the System token.
            if (ApplicationToken.Zeitwirtschaft.Equals(applicationToken))
            {
                //inherit from system
                License license = InternalCreateLicense(ApplicationToken.System);
                if (license.IsValid())
                {
                    license.ApplicationToken = ApplicationToken.Zeitwirtschaft;
                    license.Clients = 99;
                    license.Mandators = 999;
                }
                return license;
            }
            // Same derivation as Zeitwirtschaft, with a different fixed client count.
            if (ApplicationToken.BI.Equals(applicationToken))
            {
                //inherit from system
                License license = InternalCreateLicense(ApplicationToken.System);
                if (license.IsValid())
                {
                    license.ApplicationToken = ApplicationToken.BI;
                    license.Clients = 32267;
                    license.Mandators = 999;
                }
                return license;
            }
            // Identical to the BI branch except for the token assigned.
            if (ApplicationToken.BI20.Equals(applicationToken))
            {
                //inherit from system
                License license = InternalCreateLicense(ApplicationToken.System);
                if (license.IsValid())
                {
                    license.ApplicationToken = ApplicationToken.BI20;
                    license.Clients = 32267;
                    license.Mandators = 999;
                }
                return license;
            }
            // Reads its own item from the BusinessIntelligence product line at version 20, instead
            // of the OfficeLine line at the policy's Version. There is no System fallback.
            if (ApplicationToken.BI20Admin.Equals(applicationToken))
            {
                //Product line 30
                return InternalCreateLicense(applicationToken, LicenseProductLine.BusinessIntelligence, 20);
            }

            // Its own BI25 item is tried first. A valid BI25 license is returned as built, without
            // the fixed counts. Only when it is invalid does the code fall back to System, and
            // that fallback is renamed and given fixed counts only if it is valid.
            if (ApplicationToken.BI25.Equals(applicationToken))
            {
                //try to read BI25 license. If there is none, take SYS instead (unlimited).
                License license = InternalCreateLicense(applicationToken);
                if (!license.IsValid())
                {
                    license = InternalCreateLicense(ApplicationToken.System);
                    if (license.IsValid())
                    {
                        license.ApplicationToken = ApplicationToken.BI25;
                        license.Clients = 32267;
                        license.Mandators = 999;
                    }
                }
                return license;
            }
            // Takes the same default path as the final return, just spelled out for this token.
            if (ApplicationToken.BI25Admin.Equals(applicationToken))
            {
                License license = InternalCreateLicense(ApplicationToken.BI25Admin);
                return license;
            }
            // Reads from a separate RemoteRegistry storage under its own subkey, with product line
            // Mobile and version 10. This bypasses the adapter and InternalCreateLicense, so
            // ApplyRules is not run from this class for Mobile.
            if (ApplicationToken.Mobile.Equals(applicationToken))
            {
                // Mobile License Data is stored in HKLM/SOFTWARE/Sage Mobile/License/Key instead of the default place
                // Reed the license data  from there
                LicenseDataStorageRemoteRegistry mobileLicense =
                    new LicenseDataStorageRemoteRegistry(@"Sage Mobile\License", "Key");
                
                return mobileLicense.CreateLicenseFromDifferentStorage(ApplicationToken.Mobile,
                    LicenseProductLine.Mobile, 10);
            }
            if (ApplicationToken.XRM.Equals(applicationToken))
            {
                License license;
                // Annotations are checked in a fixed order: Enterprise, then Professional, then
                // Basic, and the first match wins. For example, a token annotated with both the
                // Enterprise and Basic names reads the Enterprise item. A null AnnotationsInfo
                // falls through to the plain XRM item.
                if (applicationToken.AnnotationsInfo != null &&
                    applicationToken.AnnotationsInfo.Annotations.Contains(ApplicationToken.XRMEnterprise.Name))
                {
                    license = InternalCreateLicense(ApplicationToken.XRMEnterprise);
                }
                else
                    if (applicationToken.AnnotationsInfo != null &&
                        applicationToken.AnnotationsInfo.Annotations.Contains(ApplicationToken.XRMProfessional.Name))
                    {
                        license = InternalCreateLicense(ApplicationToken.XRMProfessional);
                    }
                    else if (applicationToken.AnnotationsInfo != null &&
                        applicationToken.AnnotationsInfo.Annotations.Contains(ApplicationToken.XRMBasic.Name))
                    {
                        license = InternalCreateLicense(ApplicationToken.XRMBasic);
                    }
                    else
                    {
                        license = InternalCreateLicense(ApplicationToken.XRM);
                    }
                // Whichever edition was read, a valid license is renamed to XRM, so code comparing
                // license.ApplicationToken sees XRM for every edition.
                if (license.IsValid())
                {
                    //fix application at ApplicationToken? Annoying for the user, but the system checks license.ApplicationToken...
                    license.ApplicationToken = ApplicationToken.XRM;
                }
                return license;
            }

            //default
            return InternalCreateLicense(applicationToken);
        }

        /// <summary>
        /// Defaults to the OfficeLine product line and the Version held by the base policy.
        /// </summary>
        private License InternalCreateLicense(ApplicationToken applicationToken)
        {
            return InternalCreateLicense(applicationToken, LicenseProductLine.OfficeLine, Version);
        }

        private License InternalCreateLicense(ApplicationToken applicationToken, LicenseProductLine productLine, int version)
        {
            LicenseItem licenseItem = TryGetLicenseItem(applicationToken, productLine, version);
            // A missing item produces an invalid license with the corrupt-license reason, and
            // ApplyRules is skipped.
            if (licenseItem == null)
                return License.NewInvalidLicense(applicationToken, Properties.LicenseCorrupt);

            License license = new License(applicationToken, licenseItem);
            // ApplyRules changes the license in place before it is returned.
            ApplyRules(license);
            return license;
        }

        private void ApplyRules(License license)
        {
            // A license without a country code is marked failed and left at once, so none of the
            // option adjustments below are applied to it.
            if (license.Country == (int)LicenseCountryCodes.None)
            {
                license.Failed = true;
                license.ReasonForFailure = Properties.LicenseMissingCountryCode;
                return;
            }

            bool isSubscription = false;

            //check system license for system options 
            //(since 8.0 users are always set based on user licenses plus option 'users limited by system license' indicates that the system license should be used as control)
            LicenseItem licenseItem = TryGetLicenseItem(ApplicationToken.System);
            if (licenseItem != null)
            {
                license.Mandators = licenseItem.MaxUser;
                isSubscription = BitOperations.IsTrue(licenseItem.Options, 2);
            }

            // ToggleBit flips the bit rather than setting it. Options without
            // AccountReconciliationAvailable gain it, and options that already have it lose it.
            // The subscription bit is then set, and the return skips the Abf rules.
            if (ApplicationToken.Rewe.Equals(license.ApplicationToken))
            {
                //toggle bit: add option; if already set --> drop it
                license.Options = BitOperations.ToggleBit(license.Options, (int) LicenseOptionsRewe.AccountReconciliationAvailable);
                if (isSubscription)
                {
                    license.Options = BitOperations.SetBit(license.Options, (int)LicenseOptionsSystem.IsSubscription, true);
                }

                return;
            }
            if (ApplicationToken.Abf.Equals(license.ApplicationToken))
            {
                if(TryGetLicenseItem(ApplicationToken.Produktion)!= null)
                {
                    // The Produktion bit is added unless the token's annotations contain "-"
                    // followed by the Produktion name. A null AnnotationsInfo counts as having no
                    // such annotation.
                    if (license.ApplicationToken.AnnotationsInfo == null || !license.ApplicationToken.AnnotationsInfo.Annotations.Contains("-" + ApplicationToken.Produktion.Name))
                    {
                        //tweak: if the license module ABF 2 exsits and there is no '-ABF2' annotation --> consider this added for ABF 1.0
                        license.Options = BitOperations.SetBit(license.Options, (int)LicenseOptionsWawi.Produktion, true);
                    }
                }
                // The Produktkonfigurator bit is set whenever its item exists, regardless of
                // annotations.
                if(TryGetLicenseItem(ApplicationToken.Produktkonfigurator)!= null)
                {
                    //tweak: if the license module Product Configurator exsits --> consider PC as added for ABF 1.0
                    license.Options = BitOperations.SetBit(license.Options, (int)LicenseOptionsWawi.Produktkonfigurator, true);
                }
                if (isSubscription)
                {
                    license.Options = BitOperations.SetBit(license.Options, (int)LicenseOptionsSystem.IsSubscription, true);
                }

                // Availability is checked for the current user only. The option is recorded in
                // SuppressedOptions and not removed from Options, so it is suppressed even when
                // the bit above was just set.
                if (!ProduktKonfiguratorAvailable(false))
                {
                    //suppress option 'Konfigurator'
                    license.SuppressedOptions = BitOperations.SetBit(license.SuppressedOptions, (int)LicenseOptionsWawi.Produktkonfigurator, true);
                }

                return;
            }
        }

        /// <summary>
        /// Passes forAllUsers through to the check for the Produktkonfigurator sub-application
        /// under Abf.
        /// </summary>
        private static bool ProduktKonfiguratorAvailable(bool forAllUsers)
        {
            return CommonSettings.IsSubApplicationAvailable(ApplicationToken.Abf, ApplicationToken.Produktkonfigurator, forAllUsers);
        }

    }
}
