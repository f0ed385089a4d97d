namespace Renlarex.OfficeLine.Data.Sql.MsSql
{
	/// <summary>
	/// Connection strings for an on-premise Microsoft SQL Server: the standard strings of
	/// <see cref="SqlConnectionStringProvider"/>.
	/// </summary>
	public class MsSqlConnectionStringProvider : SqlConnectionStringProvider
	{
		public MsSqlConnectionStringProvider(string serverName, string databaseName)
			: base(serverName, databaseName)
		{
		}
	}
}
