/*
 * Picks which user-and-group backend and which application user service a security root works
 * with, based on the process's hosting and deployment settings, and returns the two as one
 * SecPrincipalPolicy.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Contracts;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

using ServiceSettings = Renlarex.OfficeLine.Shared.Settings.EnviromentSettings;

namespace Renlarex.OfficeLine.Security {

	internal class SecPrincipalPolicyFactory {
		/// <summary>
		/// Hosted mode is checked first and wins over IsSOOE; when neither applies, database
		/// principals are used.
		/// </summary>
		public static SecPrincipalPolicy CreateInstance(OLSecurity securityRoot, Func<IGenericDevice> getElevatedDevice) {

			if (ServiceSettings.Current.IsHosted) {
				// In hosted mode the strategy gets the elevated-device callback, and the SQL
				// Server user service reads application users.
				return new SecPrincipalPolicy(
					new SecPrincipalStrategySqlUserWithoutLogin(securityRoot, getElevatedDevice),
					new ApplicationUserServiceSqlServer(securityRoot));
			}

			if (CommonSettings.IsSOOE) {
				// This is the only branch whose strategy is built without getElevatedDevice and
				// whose user service is the proxy.
				return new SecPrincipalPolicy(
					new SecPrincipalStrategySqlUserFromTable(securityRoot),
					new ApplicationUserServiceProxy());
			}

			return new SecPrincipalPolicy(
				new SecPrincipalStrategySqlPrincipals(securityRoot, getElevatedDevice),
					new ApplicationUserServiceSqlServer(securityRoot));
		}
	}
}
