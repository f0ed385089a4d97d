/*
 * Chooses which database user service to build from environment and common settings. The hosted
 * check wins, then the IsSOOE flag, then the Windows/SQL service as fallback.
 */
using System;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Settings;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.DBSecurity
{
    public class DatabaseUserServiceFactory
    {
        /// <summary>
        /// Order matters: the hosted check wins over the central-service check, and the Windows/SQL
        /// service is the fallback.
        /// </summary>
        public static IDatabaseUserService CreateInstance(IGenericDevice device, Func<IGenericDevice> getElevatedDevice)
        {
            if (EnviromentSettings.Current.IsHosted)
            {
                return new DatabaseUserServiceSqlUserWithoutLogin(device, getElevatedDevice);
            }

            if (CommonSettings.IsSOOE)
            {
                // The proxy is built without the device or the elevated-device factory passed to
                // CreateInstance.
                return CreateInstanceProxy();
            }

            return new DatabaseUserServiceWindowsOrSqlUser(device, getElevatedDevice);
        }


        /// <summary>
        /// Builds the proxy without any settings checks, so callers can request it directly.
        /// </summary>
        public static IDatabaseUserService CreateInstanceProxy()
        {
            return new DatabaseUserServiceProxy();
        }
    }
}
