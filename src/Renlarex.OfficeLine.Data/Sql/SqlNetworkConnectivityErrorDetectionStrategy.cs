namespace Renlarex.OfficeLine.Data.Sql
{
	using System;
	using System.Data.SqlClient;
	using Microsoft.Practices.TransientFaultHandling;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Shared.Data;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// <para>
    /// Provides a detection mechanism for network connectivity exception.
    /// </para>
    /// </summary>
    /// <remarks>
    /// <para>
    /// Implements the <see cref="ITransientErrorDetectionStrategy"/> interface and treats a failed server name lookup as transient.
    /// </para>
    /// </remarks>
    public sealed class SqlNetworkConnectivityErrorDetectionStrategy : ITransientErrorDetectionStrategy
    {


		#region ITransientErrorDetectionStrategy Members
		/// <summary>
		/// Checks whether the exception is an <see cref="SqlException"/> with error number 11001
		/// and returns true in that case.
		/// </summary>
		/// <param name="ex">The exception to process.</param>
		/// <returns>True if the exception is transient and False otherwise.</returns>
		public bool IsTransient(Exception ex)
		{
			// The exception is logged before the check, so null and non-SQL exceptions are logged
			// as well.
			Logger.LogVerbose(() => $"Check on transient sql failure for exception: {ex}");
			if (ex != null)
			{
				if (ex is SqlException sqlException)
				{
					int errNumber = sqlException.Number;

					// Only this one error number is treated as transient; every other SqlException
					// and every other exception type returns false.
					if (errNumber == 11001)
						return true;
				}
			}

			return false;
		}

		#endregion
    }
}
