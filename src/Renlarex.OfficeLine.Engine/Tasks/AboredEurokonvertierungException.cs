/*
 * Exception that the Euro conversion step throws when a module's conversion task reports failure.
 * Each constructor passes the fixed error number below to the OfficeLine base exception, and the
 * protected constructor serves deserialization.
 */
namespace Renlarex.OfficeLine.Engine.Tasks
{
	using System;
	using System.Runtime.Serialization;

	using Renlarex.OfficeLine.Shared;


	[Serializable]
	public class AboredEurokonvertierungException : OfficeLineException
	{
		private const Int32 AbortedEurokonvertierungErrorNumber = 1132;

		public AboredEurokonvertierungException() : base(AbortedEurokonvertierungErrorNumber)
		{
		}

		public AboredEurokonvertierungException(String message) : base(AbortedEurokonvertierungErrorNumber, message)
		{
		}

		public AboredEurokonvertierungException(String message, Exception innerException) : base(AbortedEurokonvertierungErrorNumber, message, innerException)
		{
		}

		protected AboredEurokonvertierungException(SerializationInfo info, StreamingContext context) : base(info, context)
		{
		}
	}
}
