namespace Renlarex.OfficeLine.Data.Sql.AzureSql
{
	/// <summary>
	/// Connection strings for Azure SQL Database: the standard strings of
	/// <see cref="SqlConnectionStringProvider"/>.
	/// </summary>
	public class AzureSqlConnectionStringProvider : SqlConnectionStringProvider
	{
		public AzureSqlConnectionStringProvider(string serverName, string databaseName)
			: base(serverName, databaseName)
		{
		}
	}
}
