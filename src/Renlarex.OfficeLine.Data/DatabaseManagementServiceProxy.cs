using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Shared;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data
{
	/// <summary> 
	/// Provides a proxy for <see cref="IDatabaseManagementService"/> contract.
	/// </summary>
	public class DatabaseManagementServiceProxy : IDatabaseManagementService
	{
		private readonly InstanceFactory<IDatabaseManagementService> _factory;

		/// <summary> 
		/// Create and initialize a new <see cref="DatabaseManagementServiceProxy"/>
		/// </summary>
		public DatabaseManagementServiceProxy()
		{
			_factory = ApplicationManagementServiceFactory.DatabaseManagementService();
		}

		/// <summary>
		///  Gets the database by database name. If the database does not exist, returns null!
		/// </summary>
		/// <returns>Database information.</returns>
		public DatabaseInfo GetDatabase(string name)
		{
			var service = _factory.GetInstance();
			return service.GetDatabase(name);
		}

		/// <summary>
		/// Get all databases.
		/// </summary>
		/// <returns>List with Database.</returns>
		public IEnumerable<DatabaseInfo> GetDatabases()
		{
			var service = _factory.GetInstance();
			return service.GetDatabases();
		}

		/// <summary>
		/// Create new Sql database by name and edition.
		/// </summary>
		/// <param name="name">Database name</param>
		/// <param name="edition">Database Edition</param>
		/// <returns>New Database</returns>
		/// <exception cref="OfficeLineException"></exception>
		public DatabaseInfo CreateDatabase(string name, string edition)
		{
			var service = _factory.GetInstance();
			return service.CreateDatabase(name, edition);
		}

		/// <summary>
		/// Resize the database size by name and edition.
		/// </summary>
		/// <param name="name">Database name.</param>
		/// <param name="edition">Database edition.</param>
		/// <returns>Resized Database information.</returns>
		public DatabaseInfo ResizeDatabase(string name, string edition)
		{
			var service = _factory.GetInstance();
			return service.ResizeDatabase(name, edition);
		}

		/// <summary>
		/// Remove the Sql database.
		/// </summary>
		/// <param name="name">Database name.</param>
		/// <returns><c>True</c>, if the database is removed; otherwise <c>false</c>.</returns>
		public bool RemoveDatabase(string name)
		{
			var service = _factory.GetInstance();
			return service.RemoveDatabase(name);
		}
	}
}
