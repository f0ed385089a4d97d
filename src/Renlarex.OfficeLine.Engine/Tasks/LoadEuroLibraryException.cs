/*
 * Exception that the Euro conversion step throws when a module's conversion task cannot be created
 * from its assembly. Each constructor passes the fixed error number below to the OfficeLine base
 * exception, and the protected one serves deserialization.
 */
namespace Renlarex.OfficeLine.Engine.Tasks
{
	using System;
	using System.Runtime.Serialization;

	using Renlarex.OfficeLine.Shared;


	[Serializable]
	public class LoadEuroLibraryException : OfficeLineException
	{
		private const Int32 LoadEuroLibraryExceptionsErrorNumber = 1131;

		public LoadEuroLibraryException() : base(LoadEuroLibraryExceptionsErrorNumber)
		{
		}

		public LoadEuroLibraryException(String message) : base(LoadEuroLibraryExceptionsErrorNumber, message)
		{
		}

		public LoadEuroLibraryException(String message, Exception innerException) : base(LoadEuroLibraryExceptionsErrorNumber, message, innerException)
		{
		}

		protected LoadEuroLibraryException(SerializationInfo info, StreamingContext context) : base(info, context)
		{
		}
	}
}
