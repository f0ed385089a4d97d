/*
 * Gates subscription and SLS licensing for the process. A lazily built, process-wide
 * SlsEntitlementInstance is created from the customer info that LicenseService loaded. The
 * subscription checks first require the running executable to be one of two listed program names,
 * then read option 1024 of the system license. The expiry checks build on GetSubscriptionEndDate,
 * which merges the end dates of the product license and the separate subscription license. The
 * static fields _instance, _lock and the log flags are shared by every caller in the process.
 */
using Renlarex.Core.Licensing;
using Renlarex.Licensing;
using Renlarex.Licensing.OfficeLine;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.OfficeLine.Shared.Properties;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Renlarex.Core.Tools;
using System.IO;
using System.Diagnostics.CodeAnalysis;

namespace Renlarex.OfficeLine.Shared.Licensing
{
    /// <summary>
    /// SLS Access
    /// </summary>
    public sealed class SlsEntitlement
    {
        #region public members

        /// <summary>
        /// Fragt ab, ob der Webserver über das Internet erreichbar ist
        /// </summary>
        public static bool IsMultiUserServiceInternetConnected()
        {
            return SlsEntitlementBase.IsMultiUserServiceInternetConnected(CommonSettings.ServerName);
        }

        /// <summary>
        /// Gibt eine Instanz der Klasse SlsEntitlementInstance zurück.
        /// Singleton-Pattern
        /// </summary>
        [SuppressMessage("Design", "CA1065: Do not raise exceptions in unexpected locations", Justification = "Legacy")]
        public static SlsEntitlementInstance Current
        {
            get
            {
                // Double-checked locking: the outer test skips the lock once the instance exists,
                // and the inner test keeps two threads that both passed the outer test from each
                // building one.
                if (_instance == null)
                {
                    lock (_lock)
                    {
                        if (_instance == null)
                        {
                            // Validation happens inside the lock, so a missing customer record or
                            // serial number throws on every access until the license data is
                            // fixed, and no instance is cached.
                            var customerInfo = LicenseService.LicenseInfo.CustomerInfo;
                            if (customerInfo == null)
                                throw new InvalidLicenseException(Properties.Resources.LicenseCustomerInfoNotFound);

                            if (string.IsNullOrEmpty(customerInfo.SoftwareSerialNumber))
                                throw new MissingSoftwareSerialNumberException(Properties.Resources.LicenseSoftwareSerialNumberNotFound);

                            // Any failure in the SlsEntitlementInstance constructor, which also
                            // starts the license thread, is rethrown as InvalidLicenseException
                            // with the original as inner exception; _instance stays null, so the
                            // next access tries again.
                            try
                            {
                                _instance = new SlsEntitlementInstance(customerInfo.CustomerId, customerInfo.SoftwareSerialNumber);
                            }
                            catch(Exception ex)
                            {
                                throw new InvalidLicenseException(Properties.Resources.LicenseSlsErrorFormat(ex.Message), ex);
                            }
                        }
                    }
                }

                return _instance;
            }
        }
        /// <summary>
        /// Gibt 'true' zurück, wenn die System-Lizenz aktiv ist
        /// </summary>
        /// <returns></returns>
        /// <exception cref="LicenseException"></exception>
        public static bool IsSubscriptionActive()
        {   
            // Indexes into _isTraceLogMessageWritten, so each of the two outcomes is logged only
            // until its flag is set.
            const int access = 0;
            const int systemLicense = 1;

            // If the module file name comes back null or empty, the process check is skipped and
            // the result depends only on the system license.
            var processName = WindowsApi.GetModuleFileName();
            if (!string.IsNullOrEmpty(processName))
            {
                // Under an attached debugger the ".vshost" part is removed, so a hosted debug
                // build matches the same name as the plain executable.
                if (System.Diagnostics.Debugger.IsAttached)
                    processName = processName.Replace(".vshost", "");
                processName = System.IO.Path.GetFileName(processName);
                // Only the bare file name is compared, case-insensitively, against
                // _programsToCheck; any other host returns false without reading the license.
                if (!_programsToCheck.Contains(processName, StringComparer.OrdinalIgnoreCase))
                {
                    if (!_isTraceLogMessageWritten[access])
                    {
                        Logger.LogInformation("IsSubscriptionActive: False ({0})", "Betrieb außerhalb Access oder Admin");
                        _isTraceLogMessageWritten[access] = true;
                    }
                    return false;
                }
            }

            // The subscription flag is option 1024 of the system license; the value isn't cached,
            // so every call reads the license again.
            var isActive = LicenseService.LicenseInfo.GetLicense(ApplicationToken.System).OptionAvailable(1024);

            // The result is logged only the first time, even if a later call returns a different
            // value.
            if (!_isTraceLogMessageWritten[systemLicense])
            {
                Logger.LogInformation("IsSubscriptionActive: {0}", isActive);
                _isTraceLogMessageWritten[systemLicense] = true;
            }

            return isActive;

        }


        /// <summary>
        /// Returns null when the subscription isn't active. Otherwise the product license date is
        /// the fallback whenever the subscription license is unusable. DateTime.MaxValue on either
        /// license counts as no end date.
        /// </summary>
        public static DateTime? GetSubscriptionEndDate()
        {
            if (!IsSubscriptionActive()) return null;

            var productLicenseInfo = LicenseService.LicenseInfo.GetLicense(ApplicationToken.System);
            var subscriptionLicenseInfo = LicenseService.SubscriptionLicenseInfo.GetLicense(ApplicationToken.System);

            DateTime? productLicenseValidTo;
            if (productLicenseInfo.ValidTo == DateTime.MaxValue)
            {
                Logger.LogInformation("GetSubscriptionEndDate: Systemlizenz enthält kein Ablaufdatum, obwohl das Subskriptions-Flag gesetzt ist.");
                productLicenseValidTo = null;
            }
            else
            {
                productLicenseValidTo = productLicenseInfo.ValidTo;
            }

            // A failed subscription license, or one issued to another customer, doesn't count, and
            // only the product license date is returned.
            if (subscriptionLicenseInfo.Failed)
            {
                Logger.LogInformation("GetSubscriptionEndDate: Keine oder fehlerhafte Subskriptionslizenz: {0}", subscriptionLicenseInfo.ReasonForFailure);
                return productLicenseValidTo;
            }

            var productCustomerNo = LicenseService.LicenseInfo.CustomerInfo.CustomerId;
            var subscriptionCustomerNo = LicenseService.SubscriptionLicenseInfo.CustomerInfo.CustomerId;

            // Culture-sensitive, case-sensitive comparison, so customer numbers that differ only
            // in letter case count as different.
            if (string.Compare(productCustomerNo, subscriptionCustomerNo, false) != 0)
            {
                Logger.LogInformation("GetSubscriptionEndDate: Kundennummern unterschiedlich (OL: {0}, Subskription: {1})", productCustomerNo, subscriptionCustomerNo);
                return productLicenseValidTo;
            }

            DateTime? subscriptionValidTo;
            if (subscriptionLicenseInfo.ValidTo == DateTime.MaxValue)
            {
                Logger.LogInformation("GetSubscriptionEndDate: Systemteil der Subskriptionslizenz enthält kein Ablaufdatum.");
                subscriptionValidTo = null;
            }
            else
            {
                subscriptionValidTo = subscriptionLicenseInfo.ValidTo;
            }

            // When only one side has a date, that date wins. When neither has one, the null return
            // later makes both expiry checks set mustStop.
            if (!productLicenseValidTo.HasValue && !subscriptionValidTo.HasValue) return null;
            if (productLicenseValidTo.HasValue && !subscriptionValidTo.HasValue) return productLicenseValidTo.Value;
            if (!productLicenseValidTo.HasValue && subscriptionValidTo.HasValue) return subscriptionValidTo.Value;

            // With both dates present, the later one is returned. For example, a product end one
            // year ahead and a subscription end six months ahead give the product date, and the
            // log records the mismatch.
            if (subscriptionValidTo < productLicenseValidTo)
            {
                Logger.LogInformation("GetSubscriptionEndDate: Das Ablaufdatum der OL-Lizenz ({0}) ist größer als das Ablaufdatum der Subskriptionslizenz {1}.", productLicenseValidTo.Value.ToString("dd.MM.yyyy"), subscriptionValidTo.Value.ToString("dd.MM.yyyy"));
                return productLicenseValidTo.Value;
            }
            else
                return subscriptionValidTo.Value;
        }

        /// <summary>
        /// Returns an empty string when nothing needs saying. mustStop is reset to false and set to
        /// true only when an active subscription has no end date.
        /// </summary>
        public static string IsSubscriptionToExpire(ref bool mustStop)
        {
            var message = string.Empty;
            mustStop = false;
            if (IsSubscriptionActive())
            {
                //Warnung, wenn Ablaufdatum in einem Monat auslaufen würde
                var validTo = GetSubscriptionEndDate();
                if (validTo.HasValue)
                {
                    // Warns once less than a month is left. For example, an end date twenty days
                    // ahead minus one month lies in the past, so the message is set. The end date
                    // itself, already passed, still warns here.
                    if (validTo.Value.AddMonths(-1) < DateTime.Now)
                    {
                        message = Properties.Resources.SubscriptionExpireWarningMessageFormat(validTo.Value.ToString("dd.MM.yyyy"));
                    }
                }
                else
                {
                    // An active subscription without any end date is treated as a blocking case,
                    // not as unlimited.
                    message = Properties.Resources.SubscriptionNoExpireDate;
                    mustStop = true;
                }
            }
            return message;
        }

        /// <summary>
        /// Same structure as IsSubscriptionToExpire, but the message is set only after the end date
        /// has passed.
        /// </summary>
        public static string IsSubscriptionExpired(ref bool mustStop)
        {
            var message = string.Empty;
            mustStop = false;
            if (IsSubscriptionActive())
            {
                var validTo = GetSubscriptionEndDate();
                if (validTo.HasValue)
                {
                    // Compares against the current time, not the date. An end date at midnight
                    // therefore counts as expired from the first moment of that day on.
                    if (DateTime.Now > validTo.Value)
                    {
                        message = Properties.Resources.SubscriptionExpiredMessage;
                    }
                }
                else
                {
                    message = Properties.Resources.SubscriptionNoExpireDate;
                    mustStop = true;
                }
            }
            return message;
        }
        #endregion public members


        #region private members

        /// <summary>
        /// volatile, so a thread reading outside the lock sees a fully constructed instance once
        /// the reference is set.
        /// </summary>
        private static volatile SlsEntitlementInstance _instance;
        private static object _lock = new object();

        /// <summary>
        /// Index 0 flags the message for a host that isn't checked, index 1 the license result
        /// message.
        /// </summary>
        private static bool[] _isTraceLogMessageWritten = new bool[2];
        /// <summary>
        /// Hosts that may use the subscription.
        /// </summary>
        private static IEnumerable<string> _programsToCheck = new[] { "MSAccess.exe", "OLAdmin.exe" };

        #endregion private members
    }

    /// <summary>
    /// Connects to the SLS service for the given customer and serial number and exposes the
    /// validity of the entitlement, tracking the "validTo" constraint.
    /// </summary>
    public class SlsEntitlementInstance : SlsEntitlementBase
    {
        #region public methods

        public SlsConstraint ValidToConstraint
        {
            get { return Constraint(ConstraintNameValidTo); }
        }

        /// <summary>
        /// Both bounds are inclusive and compared by date only. A missing bound is open, so with
        /// neither bound set the entitlement is valid, and a ValidTo equal to today is still valid.
        /// </summary>
        public bool IsValid
        {
            get
            {
                var isValid = true;
                if (ValidFrom.HasValue)
                {
                    isValid = DateTime.Today >= ValidFrom.Value;
                }
                if (isValid)
                {
                    if (ValidTo.HasValue)
                    {
                        isValid = DateTime.Today <= ValidTo.Value;
                    }
                }
                return isValid;
            }
        }

        /// <summary>
        /// Lizenznutzungsänderung abfragen
        /// </summary>
        /// <returns></returns>
        public bool HasLicenseChanged()
        {            
            // Reads the current license XML through the adapter and passes it to the base
            // overload, which does the comparison.
            var xml = LicenseService.LicenseAdapter.GetLicenseXml();
            return HasLicenseChanged(xml);
        }

        #endregion public methods

        #region internal methods
        /// <summary>
        /// Field initializers run before the base constructor, so _threadInterval already holds 24
        /// when StartLicenseThread is called in the body.
        /// </summary>
        internal SlsEntitlementInstance(string customerId, string softwareSerialNumber)
            : base(customerId, CommonSettings.ServerName, softwareSerialNumber, CommonConstants.SlsApplicationName, CommonConstants.SlsApplicationVersion, new[] { ConstraintNameValidTo })
        {
            StartLicenseThread(_threadInterval);
        }
        #endregion internal methods

        #region private members

        /// <summary>
        /// Passed unchanged to StartLicenseThread.
        /// </summary>
        private byte _threadInterval = 24;
        private const string ConstraintNameValidTo = "validTo";

        #endregion private members

    }
}
