/*
 * Answers database permission questions for a user by passing each check to the data methods
 * provider of the device it was built with.
 */
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides the possibilities of database for any user (for <see cref="System.Data.SqlClient.SqlConnection"/> and <see cref="ADODB.Connection"/>).
	/// </summary>
	public class DatabaseUserPossibilitiesProvider : IDatabaseUserPossibilitiesProvider
	{
		private readonly IGenericDevice _device;

		internal DatabaseUserPossibilitiesProvider(IGenericDevice device)
		{
			_device = device;
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanManageLogins"/>
		public bool CanManageLogins(string userId)
		{
			return _device.DataMethodsProvider.CanManageLogins(userId);
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanManageDatabases"/>
		public bool CanManageDatabases(string userId)
		{
			return _device.DataMethodsProvider.CanManageDatabases(userId);
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.CanAdministrateDatabases"/>
		public bool CanAdministrateDatabases(string userId)
		{
			return _device.DataMethodsProvider.CanAdministrateDatabases(userId);
		}

		///<inheritdoc cref="IDatabaseUserPossibilitiesProvider.IsDeletable"/>
		public bool IsDeletable(string userId)
		{
			// A user is reported deletable exactly when CanAdministrateDatabases returns false, so
			// these two answers are always opposite.
			return !_device.DataMethodsProvider.CanAdministrateDatabases(userId);
		}
	}
}
