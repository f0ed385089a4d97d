/*
 * Defines the exception raised when saving an entity hits a concurrency conflict; it only adds
 * constructors over EntityExecutionException, which keeps the failed entity, action type and
 * message formatting.
 */
using System;
using System.Runtime.Serialization;

using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Entities
{
	[Serializable]
	public class EntityConcurrencyException : EntityExecutionException
	{
		public EntityConcurrencyException()
			:
			base(Resources.EntityConcurrencyException) { }

		public EntityConcurrencyException(string message) : base(message) { }
		
		public EntityConcurrencyException(string message, Exception innerException) : 
			base(message, innerException) { }
		
		/// <summary>
		/// Uses the default resource message and passes no inner exception, so the composed Message
		/// shows the entity type and action with an empty inner-exception part.
		/// </summary>
		public EntityConcurrencyException(IEntity entityWhichFailed, EntityActionType actionType) : 
			base(Resources.EntityConcurrencyException, entityWhichFailed, actionType, null) { }

		protected EntityConcurrencyException(SerializationInfo info, StreamingContext context)
			:
			base(info, context) { }
	}
}
