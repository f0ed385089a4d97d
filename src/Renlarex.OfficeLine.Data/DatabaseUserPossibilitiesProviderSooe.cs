/*
 * Answers database permission questions without a device. All three capability checks reduce to
 * IsAdministrator, and every user is reported deletable.
 */
using System;
using System.Linq;

using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides the possibilities of database for any user (for <see cref="System.Data.SqlClient.SqlConnection"/> and <see cref="ADODB.Connection"/>).
	/// </summary>
	public class DatabaseUserPossibilitiesProviderSooe : IDatabaseUserPossibilitiesProvider
	{
		private readonly InstanceFactory<IApplicationUserService> _factory;

		/// <summary>
		/// Create and initialize a new <see cref="DatabaseUserPossibilitiesProviderSooe"/>
		/// </summary>
		public DatabaseUserPossibilitiesProviderSooe()
		{
			_factory = ApplicationManagementServiceFactory.ApplicationUserService();
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanManageLogins"/>
		public bool CanManageLogins(string userId)
		{
			return IsAdministrator(userId);
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanManageDatabases"/>
		public bool CanManageDatabases(string userId)
		{
			return IsAdministrator(userId);
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanAdministrateDatabases"/>
		public bool CanAdministrateDatabases(string userId)
		{
			return IsAdministrator(userId);
		}
		
		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.IsDeletable"/>
		public bool IsDeletable(string userId)
		{
			return true;
		}

		private ApplicationUser GetApplicationUser(string userId)
		{
			// Fetches the full user list on each call and matches the identifier exactly. When
			// nothing matches, an OfficeLineException is thrown.
			var user = _factory.GetInstance().GetApplicationUsers().FirstOrDefault(item => item.Identifier == userId);
			if (user == null) {
				throw new OfficeLineException(Properties.Resources.GetSOOEApplicationUserErrorMessageFormat(userId));
			}
			return user;
		}

		private bool IsAdministrator(string userId)
		{
			string [] userParts = userId.Split('_');
			// Only a userId with exactly three underscore-separated parts is looked up, by its
			// third part. For example, "a_b_c" looks up "c".
			if (userParts.Length == 3) {
				return GetApplicationUser(Convert.ToString(userParts.GetValue(2))).IsAdministrator;
			}
			// Any other userId is ignored, and the answer comes from the current Windows user name
			// instead.
			string [] activeDirectoryUserParts = Environment.UserName.Split('_');
			if (activeDirectoryUserParts.Length < 2) {
				// A user name without an underscore counts as administrator.
				return true;
			}
			// For example, "x_U1" gives false and "x_A1" gives true.
			return !activeDirectoryUserParts[1].StartsWith("U", StringComparison.InvariantCultureIgnoreCase);
		}
	}
}
