namespace Renlarex.OfficeLine.Data.Sql.AzureSql
{
	using System;
	using System.Data.SqlClient;
	using Microsoft.Practices.TransientFaultHandling;

	/// <summary>
	/// Treats the errors Azure SQL Database reports while a database is busy, being moved or
	/// restarted, and dropped connections, as transient.
	/// </summary>
	public sealed class SqlAzureTransientErrorDetectionStrategy : ITransientErrorDetectionStrategy
	{
		public bool IsTransient(Exception ex)
		{
			Logger.LogVerbose(() => $"Check on transient azure sql failure for exception: {ex}");

			var sqlException = ex as SqlException;
			if (sqlException != null)
			{
				foreach (SqlError error in sqlException.Errors)
				{
					switch (error.Number)
					{
						case 40501: // service is busy
						case 40613: // database not currently available
						case 40197: // error processing the request, retry
						case 10928: // resource limit reached
						case 10929: // minimum guarantee not reached
						case 49918: // not enough resources to process the request
						case 49919: // too many create or update operations
						case 49920: // too many operations in progress
						case 4060:  // cannot open database (during reconfiguration)
						case 4221:  // login to read-secondary failed
						case 10053: // transport-level error, connection aborted
						case 10054: // transport-level error, connection reset
						case 10060: // network timeout
						case 233:   // connection initialization error
						case 64:    // error during login process
						case 20:    // instance does not support encryption / connection broken
							return true;
					}
				}
				return false;
			}

			return ex is TimeoutException;
		}
	}
}
