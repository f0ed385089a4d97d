/*
 * Exception that the Euro conversion step throws when storing the last converted year in the
 * Mandant properties fails. Each constructor passes the fixed error number below to the OfficeLine
 * base exception, and the protected one serves deserialization.
 */
namespace Renlarex.OfficeLine.Engine.Tasks
{
	using System;
	using System.Runtime.Serialization;

	using Renlarex.OfficeLine.Shared;


	[Serializable]
	public class SetEuroPropertyException : OfficeLineException
	{
		private const Int32 SetEuroPropertyExceptionsErrorNumber = 1133;

		public SetEuroPropertyException() : base(SetEuroPropertyExceptionsErrorNumber)
		{
		}

		public SetEuroPropertyException(String message) : base(SetEuroPropertyExceptionsErrorNumber, message)
		{
		}

		public SetEuroPropertyException(String message, Exception innerException) : base(SetEuroPropertyExceptionsErrorNumber, message, innerException)
		{
		}

		protected SetEuroPropertyException(SerializationInfo info, StreamingContext context) : base(info, context)
		{
		}
	}
}
