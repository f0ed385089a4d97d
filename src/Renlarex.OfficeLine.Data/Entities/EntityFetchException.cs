/*
 * Exception for a failed entity fetch, carrying the entity type name; Message appends a formatted
 * detail with that name and the inner exception's message, turning pipe characters into line
 * breaks.
 */
using System;
using System.Globalization;
using System.Runtime.Serialization;

using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Entities
{
	[Serializable]
	public class EntityFetchException : EntityException
	{
		public EntityFetchException() : base(Resources.EntityFetchException) { }

		public EntityFetchException(string message) : base(message) { }

		/// <summary>
		/// Unlike the usual pattern, the string here is the entity type name, not the message; the
		/// default fetch message is used.
		/// </summary>
		public EntityFetchException(string entityTypeName, Exception innerException) :
			base(Resources.EntityFetchException, entityTypeName, innerException) { }


		public EntityFetchException(string message, string entityTypeName, Exception innerException) :
			base(message, entityTypeName, innerException) { }

		protected EntityFetchException(SerializationInfo info, StreamingContext context)
			:
			base(info, context) { }

		public override string Message
		{
			get
			{
				// Without an inner exception the detail shows an empty message part.
				string innerExceptionMessage = InnerException == null ? String.Empty : InnerException.Message;
				string entityMessageDetail = String.Format(CultureInfo.InvariantCulture, Resources.EntityFetchExceptionParams, EntityTypeName, innerExceptionMessage);
				return (base.Message + Environment.NewLine + entityMessageDetail).Replace("|", Environment.NewLine);
			}
		}
	}
}
