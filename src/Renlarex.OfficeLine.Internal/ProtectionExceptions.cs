using System;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Internal
{
	/// <summary>
	/// A caller that failed one of the protection checks, or a call the protection core refused.
	/// </summary>
	[Serializable]
	public class UnauthorizedCodeAccessException : OfficeLineException
	{
		public UnauthorizedCodeAccessException(string message) : base(message)
		{
		}
	}

	/// <summary>
	/// The credential service of the online edition could not give the database credentials.
	/// </summary>
	[Serializable]
	public class DatabaseUserManagerProxyException : OfficeLineException
	{
		public DatabaseUserManagerProxyException(string message) : base(message)
		{
		}
	}
}
