using System;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Xml.Serialization;
using Renlarex.Core.Licensing;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Properties = Renlarex.OfficeLine.Shared.Properties.Resources;

namespace Renlarex.Licensing.OfficeLine
{
    /// <summary>
    /// Information on current license
    /// </summary>
    public class LicenseInfo : LicenseInfoBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="LicenseInfo"/> class.
        /// </summary>
        /// <param name="licensePolicy">License policy.</param>
        public LicenseInfo(ILicensePolicy licensePolicy)
            : base(licensePolicy)
        {
        }

        /// <summary>
        /// Check if an option for the system is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsSystem optionFlags)
        {
            // Each single-flag overload maps its option enum to one application token. The ...Wawi
            // enums are checked against the Abf token and the ...Wawi2 enums against Abf2, so the
            // enum type alone decides which license is read.
            return OptionAvailable(ApplicationToken.System, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the system are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsSystem optionFlags, bool matchAll)
        {
            // With matchAll false one set flag of the mask is enough; with true every flag in the
            // mask has to be set.
            return OptionAvailable(ApplicationToken.System, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the rewe is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsRewe optionFlags)
        {
            return OptionAvailable(ApplicationToken.Rewe, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the rewe are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsRewe optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.Rewe, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the abf is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsWawi optionFlags)
        {
            return OptionAvailable(ApplicationToken.Abf, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the abf are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsWawi optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.Abf, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the abf 2 is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsWawi2 optionFlags)
        {
            return OptionAvailable(ApplicationToken.Abf2, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the abf 2 are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsWawi2 optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.Abf2, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the production is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsProduktion optionFlags)
        {
            return OptionAvailable(ApplicationToken.Produktion, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the production are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsProduktion optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.Produktion, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the product configurator is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsProduktKonfigurator optionFlags)
        {
            return OptionAvailable(ApplicationToken.Produktkonfigurator, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the product configurator are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsProduktKonfigurator optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.Produktkonfigurator, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if an option for the bde is available
        /// </summary>
        /// <param name="optionFlags">Flag to test for</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsBDE optionFlags)
        {
            return OptionAvailable(ApplicationToken.BDE, (int) optionFlags);
        }

        /// <summary>
        /// Check if options for the bde are available
        /// </summary>
        /// <param name="optionFlags">Flags to test for</param>
        /// <param name="matchAll">Match all flags (true) or any (false)</param>
        /// <returns>true if the option is available</returns>
        public bool OptionAvailable(LicenseOptionsBDE optionFlags, bool matchAll)
        {
            return OptionAvailable(ApplicationToken.BDE, (int) optionFlags, matchAll);
        }

        /// <summary>
        /// Check if application is licensed
        /// </summary>
        /// <param name="applicationToken">Application token for the application to be checked</param>
        /// <returns>True for valid license</returns>
        public bool IsApplicationLicensed(ApplicationToken applicationToken)
        {
            // A null token counts as not licensed rather than throwing, unlike
            // ApplicationRequiresClients.
            if (applicationToken == null)
                return false;

            // Matchcode validation runs first, so an application whose matchcodes fail is reported
            // unlicensed whatever its options are.
            if (!ValidateMatchcodes(applicationToken))
                return false;

            // 384 is a raw option mask checked against the application's own token; it does not go
            // through any of the option enums.
            return OptionAvailable(applicationToken, 384);
        }

        /// <summary>
        /// Get all licenses for sub-applications which requires client caching
        /// </summary>
        /// <param name="applicationToken">Application token of the application</param>
        /// <param name="allUsers">Set to true to check availability for all users (instead of just the current username)</param>
        /// <returns>A collection of licences with at least one element</returns>
        public LicenseCollection GetSubApplicationLicensesRequiringClients(ApplicationToken applicationToken, bool allUsers)
        {
            // applicationToken must not be null because its Name is read directly. The result is
            // empty when no sub-application qualifies.
            LicenseCollection licenseCollection = new LicenseCollection();
            foreach (LicenseSetting setting in LicenseConfiguration.LicenseSettings.AvailableApplications(applicationToken.Name))
            {
                // All four conditions must hold: the sub-application needs client caching, is not
                // the parent itself, is marked licensable in settings, and is available for the
                // current user or, with allUsers, for all users.
                if (setting.SubApplicationRequiresClients
                    && !setting.ApplicationToken.Equals(applicationToken)
                    && BitOperations.IsTrue((int)setting.Availability, (int)LicenseAvailability.LicensableInSettings) /* is the sub app configurable by settings? */
                    && CommonSettings.IsApplicationAvailable(setting.ApplicationToken, allUsers)
                    )
                {
                    //this sub-app requires client specific caching
                    ILicense license = GetLicense(setting.ApplicationToken);
                    // Licenses that fail validation are left out rather than added in a failed
                    // state.
                    if (license.IsValid())
                        licenseCollection.Add(license);
                }
            }
            return licenseCollection;
        }

        /// <summary>
        /// Checks if this applications requires client-specific caching
        /// </summary>
        /// <param name="applicationToken">Application token for application to be checked</param>
        /// <param name="asSubApplication">Check the setting for sub-application or an application</param>
        /// <returns>true if client-specific caching is required</returns>
        public bool ApplicationRequiresClients(ApplicationToken applicationToken, bool asSubApplication)
        {
            if (applicationToken == null)
                throw new ArgumentNullException(nameof(applicationToken));

            // Applications without an entry in the license settings never require client caching.
            if (LicenseConfiguration.LicenseSettings.AllSettings.Contains(applicationToken.Name))
            {
                LicenseSetting setting = LicenseConfiguration.LicenseSettings.AllSettings[applicationToken.Name];
                // The same setting carries separate flags for use as a stand-alone application and
                // as a sub-application.
                if (!asSubApplication)
                    return setting.ApplicationRequiresClients;
                return setting.SubApplicationRequiresClients;
            }

            return false;
        }

        /// <summary>
        /// Gets all available licenses
        /// </summary>
        /// <param name="onlyForAvailableApplications">filter by applications available for the current user/local machine</param>
        /// <returns>All available (activated) licenCses</returns>
        public LicenseCollection GetAvailableLicenses(bool onlyForAvailableApplications)
        {
            LicenseCollection licenseCollection = new LicenseCollection();
            foreach (LicenseSetting licenseSetting in LicenseConfiguration.LicenseSettings.AllLicensableApplications)
            {
                // Licenses are only read for applications whose matchcodes validate.
                if (ValidateMatchcodes(licenseSetting.ApplicationToken))
                {
                    ILicense license = GetLicense(licenseSetting.ApplicationToken);
                    if (license.IsValid())
                    {
                        // When filtering, availability is checked for all users, not only the
                        // current one.
                        if (!onlyForAvailableApplications || CommonSettings.IsApplicationAvailable(licenseSetting.ApplicationToken, true))
                            licenseCollection.Add(license);
                    }
                }
            }
            return licenseCollection;
        }

        /// <summary>
        /// Gets the marketing name for Sage 100
        /// </summary>
        /// <returns>The actual and official marketing name used for Sage 100</returns>
        public string GetMarketingName()
        {
            return CommonConstants.MarketingNameSage100;
        }

        /// <summary>
        /// Validates the user language against the chosen application version
        /// </summary>
        /// <param name="userLanguageId">The language id of the user language</param>
        /// <returns>True when the language is valid based on the chosen application version and licenses. Please note that this
        /// method does not consider the existing language license, use <see cref="ValidateUserLanguageForExistingLicense"/> instead
        /// if the the current language license needs to be checked as well.
        /// </returns>
        public bool ValidateUserLanguage(string userLanguageId)
        {
            // No language set counts as valid.
            if (string.IsNullOrEmpty(userLanguageId))
                return true;

            switch (userLanguageId)
            {
                // "07" is accepted without any option.
                case "07":
                    return true;
                // "09" needs the English option; every other id needs the other-languages option.
                case "09":
                    if (OptionAvailable(LicenseOptionsSystem.LangageEnglish))
                        return true;
                    break;
                default:
                    if (OptionAvailable(LicenseOptionsSystem.OtherLanguages))
                        return true;
                    break;
            }

            return false;
        }

        /// <summary>
        /// Validates the user language against the existing language license and the selected application version/edition.
        /// </summary>
        /// <param name="userLanguageId">The language id of the user language</param>
        /// <returns>True when the language is valid based on the chosen application version and licenses and the existing language license.</returns>
        public bool ValidateUserLanguageForExistingLicense(string userLanguageId)
        {
            // Without a system license the language is not checked and counts as valid. The option
            // checks only apply once a system license exists.
            if (!IsLicenseAvailable(ApplicationToken.System))
                return true; //we need a valid system license to test the language!

            return ValidateUserLanguage(userLanguageId);
        }
    }
}
