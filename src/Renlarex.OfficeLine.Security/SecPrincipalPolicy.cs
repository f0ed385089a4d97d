/*
 * Pairs a principal strategy with an application user service so the two travel together. The
 * constructor stores both, and either can be replaced later through its settable property.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Contracts;

using static Renlarex.Settings.OfficeLine.ConfigurationService;

using ServiceSettings = Renlarex.OfficeLine.Shared.Settings.EnviromentSettings;

namespace Renlarex.OfficeLine.Security {
	internal class SecPrincipalPolicy {
		public SecPrincipalPolicy(SecPrincipalStrategy principalStrategy, IApplicationUserService applicationUserManager) {
			PrincipalStrategy = principalStrategy;
			ApplicationUserManager = applicationUserManager;
		}

		public SecPrincipalStrategy PrincipalStrategy {
			get; set;
		}

		public IApplicationUserService ApplicationUserManager {
			get; set;
		}
	}

}
