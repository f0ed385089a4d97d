/*
 * Decides for each data source whether it is offered, judged by the application token, the station
 * and the hosted-mode user, and whether the mandant count fits the licence. Initialize reads the
 * licence data, the computer name and the hosted-mode settings, and caches them in fields. The
 * ApplicationToken setter repeats Initialize only when the token changes. A null token skips the
 * application and demo checks, and ValidateMandators then always passes.
 */
namespace Renlarex.OfficeLine.Data.Configuration
{
    using System;
    using Renlarex.Core.Tools;
    using Renlarex.Licensing.OfficeLine;
    using Renlarex.OfficeLine.Shared;
    using Renlarex.Settings.OfficeLine;

    internal class PublicDataSourcesValidator
    {
        #region only new api

        internal PublicDataSourcesValidator(ApplicationToken applicationToken)
        {
            this.Initialize(applicationToken);
        }

        private void Initialize(ApplicationToken applicationToken)
        {
            this._applicationToken = applicationToken;
            if (applicationToken == null)
            {
                this._isEmptyApplicationToken = true;
            }
            else
            {
                this._isEmptyApplicationToken = false;
            }

            // Cached here so that ValidateSetting can compare each setting's Station against this
            // computer without asking again.
            this._station = SystemInfoApi.ComputerName();

            this._isReweAbfLine50 = false;
            this._maxMandantors = 0;

            // Mandantoren Settings
            if (this._isEmptyApplicationToken || ApplicationToken.Rewe.Equals(this._applicationToken))
            {
                // This block runs only for a null token or the Rewe token. Any other token, apart
                // from Abf, keeps a maximum of 0, so ValidateMandators then rejects every count
                // above 0.
                var licRewe = LicenseService.LicenseInfo.GetLicense(ApplicationToken.Rewe);
                this._isReweAbfLine50 = licRewe.OptionAvailable(128);
                this._maxMandantors = licRewe.Mandators;
            }

            // && binds tighter than ||, so a null token always enters this block and the Abf
            // licence overwrites the Rewe values read above. For the Abf token the flag is still
            // false at this point, so the block runs as well.
            if (this._isEmptyApplicationToken || ApplicationToken.Abf.Equals(this._applicationToken) && !this._isReweAbfLine50)
            {
                var licAbf = LicenseService.LicenseInfo.GetLicense(ApplicationToken.Abf);
                this._isReweAbfLine50 = licAbf.OptionAvailable(128);
                this._maxMandantors = licAbf.Mandators;
            }

            this._isAspAdmin = false;
            // Hosted mode is on only when ASPMode is Run. Outside it, the current user and the
            // admin flag stay unset and the hosted rules are skipped.
            this._isAspRun = ConfigurationService.CommonSettings.ASPMode == ASPModes.Run;
            if (this._isAspRun)
            {
                this._currentNtUser = SecurityHelper.CurrentlyLoggedNTUserWithDomain;
                // The admin flag is read from the Active value under Options\ASPAdmins\<user>,
                // with "0" passed as the default.
                this._isAspAdmin = ConversionHelper.ToBoolean(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(regTreeASPAdmins + "\\" + this._currentNtUser, regTreeASPActive, "0"));
            }
        }

        internal ApplicationToken ApplicationToken
        {
            set
            {
                // Object.Equals copes with null on either side, so setting null again keeps the
                // cached values, while switching to or from null reinitializes.
                if (!Object.Equals(this._applicationToken, value))
                {
                    Initialize(value);
                }
            }
        }

        /// <summary>
        /// With a licence maximum of 5, a count of 5 passes, while 6 and -1 fail. A maximum of 999
        /// lets any count pass, and a null token skips the check.
        /// </summary>
        internal bool ValidateMandators(int currentMandators)
        {
            if (!this._isEmptyApplicationToken)
            {
                if (this._maxMandantors != 999)
                {
                    if (currentMandators == -1 || currentMandators > this._maxMandantors)
                    {
                        return false;
                    }
                }
            }

            return true;
        }

        internal bool ValidateSetting(DataSourceSettings dataSourceSettings)
        {
            #region to let off transactions

            if (!dataSourceSettings.TransactionsAllowed)
            {
                // Für Datenquellen, in denen man sonst keine Transaktion starten darf, implizit 
                // Transaktionen einschalten, aber Logging unterdrücken
                dataSourceSettings.TransactionsAllowed = true;
                dataSourceSettings.Tag = Expression.SetParameter(dataSourceSettings.Tag, "LogTransactionMode", "-1");
            }

            #endregion

            #region ASP Handling

            // In hosted mode, a non-admin user sees a source only when the Active value under
            // Admin\ASPUsers\<user>\<source name> is "1". Settings whose Applications equals
            // OLGlobal are exempt from this check.
            if (this._isAspRun
                && !dataSourceSettings.Applications.EqualsIgnCase("OLGlobal")
                && !this._isAspAdmin  // Admins sollen alle Datenquellen sehen (und öffnen)
                && ConversionHelper.ToString(ConfigurationService.ConfigurationAccess.RemoteRegistry.QueryValue(regTreeASPUsers + "\\" + this._currentNtUser + "\\" + dataSourceSettings.Name, regTreeASPActive, "0")) != "1")
            {
                return false;
            }
            #endregion

            #region applications: leer -> alle; sonst nur die angegebenen

            // The match is a substring test that ignores case: an Applications text containing the
            // token's BaseName anywhere passes, and an empty Applications value passes any token.
            if (!this._isEmptyApplicationToken && !string.IsNullOrEmpty(dataSourceSettings.Applications) && dataSourceSettings.Applications.IndexOf(this._applicationToken.BaseName, StringComparison.OrdinalIgnoreCase) == -1)
            {
                return false;
            }

            #endregion
            #region Station: leer -> alle; sonst nur die angegebene

            // An empty Station admits every machine; otherwise it must name this computer.
            if (!string.IsNullOrEmpty(dataSourceSettings.Station) && !dataSourceSettings.Station.EqualsIgnCase(this._station))
            {
                return false;
            }
            #endregion
            #region Edition, Demoflag: enther. Demo Param -> nur mit empty ApplicationToken ausgeben

            if (this._isEmptyApplicationToken) // wurde schon oben ausgewertet; 
            {
                return true;
            }

            // For a non-null token, a setting is rejected here only when the Dez parameter in its
            // Tag converts to true.
            var demoParameter = Expression.GetParameter(dataSourceSettings.Tag, "Dez");
            if (!demoParameter.ToBoolean())
            {
                return true;
            }

            #endregion

            return false;
        }

        const string regTreeASPUsers = "Admin\\ASPUsers";
        const string regTreeASPAdmins = "Options\\ASPAdmins";
        const string regTreeASPActive = "Active";

        private ApplicationToken _applicationToken;

        private string _station;
        private bool _isReweAbfLine50;
        /// <summary>
        /// Stays 0 until a licence is read. The value 999 switches off the limit in
        /// ValidateMandators.
        /// </summary>
        private int _maxMandantors;

        private bool _isEmptyApplicationToken;

        private bool _isAspRun;
        private string _currentNtUser;
        private bool _isAspAdmin;
        #endregion
    }
}
