namespace Renlarex.OfficeLine.Data.Sql
{
	using System.Data.Common;
	using System.Data.Odbc;
	using System.Data.OleDb;
	using System.Data.SqlClient;
	using Renlarex.Core.Tools;
	using Renlarex.OfficeLine.Shared.Data;

	/// <summary>
	/// A provider class that provides the standard connection string for neutral database connections.
	/// For exceptional cases create inherited classes that use the <see cref="GetConnectionStringIntern"/> method implementation to override and conditionally extend the parent class strings.
	/// </summary>
	public abstract class SqlConnectionStringProvider : IConnectionStringProvider
	{
		#region Protected Construction

		/// <summary>
		/// Initializes a new instance of the <see cref="SqlConnectionStringProvider"/> class.
		/// </summary>
		/// <param name="serverName">Name of the server.</param>
		/// <param name="databaseName">Name of the database.</param>
		protected SqlConnectionStringProvider(string serverName, string databaseName)
		{
			_serverName = serverName;
			_databaseName = databaseName;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="SqlConnectionStringProvider"/> class.
		/// </summary>
		/// <param name="serverName">Name of the server.</param>
		protected SqlConnectionStringProvider(string serverName)
		{
			_serverName = serverName;
			_databaseName = null;
		}

		#endregion

		#region Protected Members

		/// <summary>
		/// The server name
		/// </summary>
		protected string _serverName;

		/// <summary>
		/// The database name
		/// </summary>
		protected string _databaseName;

		#endregion

		#region IConnectionStringProvider Implementation

		/// <summary>
		/// Gets a string that contains all the connection information used to connect to a Data Source.
		/// </summary>
		/// <param name="target">The use case this connection string should be used for.</param>
		/// <param name="namePasswordCredential">A <see cref="NamePasswordCredential"/> object holding the login information for accessing the database server.</param>
		/// <returns>A connection string.</returns>
		public string GetConnectionString(ConnectionStringTarget target, NamePasswordCredential namePasswordCredential)
		{
			// The Access targets never use integrated security. Their own branches pick
			// credentials or no login based on the credential.
			if (target == ConnectionStringTarget.AccessDAO ||
				target == ConnectionStringTarget.AccessLink ||
				target == ConnectionStringTarget.AccessAdp)
			{
				return GetConnectionStringIntern(target, namePasswordCredential, false);
			}

			// A null credential or an empty name switches to SSPI login, so the credential is not
			// dereferenced on those paths.
			bool integratedSecurity = namePasswordCredential == null || namePasswordCredential.NameIsEmpty;

			return GetConnectionStringIntern(target, namePasswordCredential, integratedSecurity);
		}

		#endregion

		/// <summary>
		/// Gets a string that contains all the connection information used to connect to a Data Source.
		/// </summary>
		/// <param name="target">The use case this connection string should be used for..</param>
		/// <param name="namePasswordCredential">A <see cref="NamePasswordCredential"/> object holding the login information for accessing the database server.</param>
		/// <param name="integratedSecurity">if set to <c>true</c> [integrated security].</param>
		/// <returns>A connection string.</returns>
		protected virtual string GetConnectionStringIntern(ConnectionStringTarget target, NamePasswordCredential namePasswordCredential, bool integratedSecurity)
		{
			switch (target)
			{
				case ConnectionStringTarget.AdoCom:
				case ConnectionStringTarget.AdoCom2ndConnection:
					if (integratedSecurity)
					{
						return GetParameterizedConnectionString(target, "Data Provider=SQLOLEDB;Provider=MSDatashape;Integrated Security=SSPI;", _serverName, _databaseName, null, null);
					}

					// When integratedSecurity comes from a subclass override, a null credential
					// here throws.
					return GetParameterizedConnectionString(target, "Data Provider=SQLOLEDB;Provider=MSDatashape;", _serverName, _databaseName, namePasswordCredential.Name, namePasswordCredential.Password);

				case ConnectionStringTarget.AdoNet:
					if (integratedSecurity)
					{
						return GetParameterizedConnectionString(target, "Integrated Security=SSPI;MultipleActiveResultSets=true", _serverName, _databaseName, null, null);
					}

					return GetParameterizedConnectionString(target, "MultipleActiveResultSets=true", _serverName, _databaseName, namePasswordCredential.Name, namePasswordCredential.Password);

				case ConnectionStringTarget.AccessLink:
					if (namePasswordCredential == null || namePasswordCredential.NameIsEmpty)
					{
						return GetParameterizedConnectionString(target, "ODBC;DRIVER=SQL Server Native Client 11.0", _serverName, _databaseName, null, null);
					}

					return GetParameterizedConnectionString(target, "ODBC;DRIVER=SQL Server Native Client 11.0", _serverName, _databaseName, namePasswordCredential.Name, namePasswordCredential.Password);

				case ConnectionStringTarget.AccessAdp:
					if (namePasswordCredential == null || namePasswordCredential.NameIsEmpty)
					{
						return GetParameterizedConnectionString(target, "Provider=SQLOLEDB;PERSIST SECURITY INFO=FALSE", _serverName, _databaseName, null, null);
					}

					return GetParameterizedConnectionString(target, "Provider=SQLOLEDB;PERSIST SECURITY INFO=FALSE", _serverName, _databaseName, namePasswordCredential.Name, namePasswordCredential.Password);

				case ConnectionStringTarget.MSServerAdministrationAdoNet:
					if (integratedSecurity)
					{
						// Administration connections always target the Master database, whatever
						// database name the provider holds.
						return GetParameterizedConnectionString(target, "Integrated Security=SSPI;MultipleActiveResultSets=true", _serverName, "Master", null, null);
					}

					return GetParameterizedConnectionString(target, "MultipleActiveResultSets=true", _serverName, "Master", namePasswordCredential.Name, namePasswordCredential.Password);

				case ConnectionStringTarget.AccessDAO:
					if (namePasswordCredential == null || namePasswordCredential.NameIsEmpty)
					{
						return GetParameterizedConnectionString(target, "ODBC;DRIVER=SQL Server Native Client 11.0", _serverName, _databaseName, null, null);
					}

					return GetParameterizedConnectionString(target, "ODBC;DRIVER=SQL Server Native Client 11.0", _serverName, _databaseName, namePasswordCredential.Name, namePasswordCredential.Password);
			}

			// Targets with no case here give an empty string instead of throwing.
			return string.Empty;
		}

		private static string GetParameterizedConnectionString(ConnectionStringTarget target, string connectionString, string serverName, string databaseName, string userId, string password)
		{
			DbConnectionStringBuilder dbb;
			switch (target)
			{
				case ConnectionStringTarget.AdoNet:
				case ConnectionStringTarget.MSServerAdministrationAdoNet:
					dbb = new SqlConnectionStringBuilder(connectionString);
					// Add overwrites any key already present in the base string, so these values
					// win over the base string.
					dbb.Add("Data Source", serverName);
					// An empty database name is left out for ADO.NET, but the OLE DB and ODBC
					// branches below add it anyway.
					if (!string.IsNullOrEmpty(databaseName))
                    {
						dbb.Add("Initial Catalog", databaseName);
					}

					// On the integrated path the user ID and password are null.
					dbb.Add("User ID", userId);
					dbb.Add("Password", password);
					return dbb.ConnectionString;

				case ConnectionStringTarget.AdoCom:
				case ConnectionStringTarget.AdoCom2ndConnection:
				case ConnectionStringTarget.AccessAdp:
					dbb = new OleDbConnectionStringBuilder(connectionString);
					dbb.Add("Data Source", serverName);
					dbb.Add("Initial Catalog", databaseName);
					dbb.Add("User ID", userId);
					dbb.Add("Password", password);
					return dbb.ConnectionString;

				case ConnectionStringTarget.AccessLink:
					dbb = new OdbcConnectionStringBuilder(connectionString);
					dbb.Add("SERVER", serverName);
					dbb.Add("DATABASE", databaseName);
					dbb.Add("UID", userId);
					dbb.Add("PWD", password);
					return dbb.ConnectionString;

				case ConnectionStringTarget.AccessDAO:
					dbb = new OdbcConnectionStringBuilder(connectionString);
					dbb.Add("SERVER", serverName);
					dbb.Add("DATABASE", databaseName);
					dbb.Add("UID", userId);
					dbb.Add("PWD", password);
					return dbb.ConnectionString;
			}

			return string.Empty;
		}
	}
}
