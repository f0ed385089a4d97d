using System;
using System.Runtime.Serialization;

using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// Raised when a save reaches an entity in the ReadOnly state. The entity-based constructor
	/// passes no inner exception.
	/// </summary>
	[Serializable]
	public class EntityReadOnlyException : EntityExecutionException
	{
		public EntityReadOnlyException()
			:
			base(Resources.EntityReadOnlyException) { }

		public EntityReadOnlyException(string message) : base(message) { }

		public EntityReadOnlyException(string message, Exception innerException) :
			base(message, innerException) { }

		public EntityReadOnlyException(IEntity entityWhichFailed, EntityActionType actionType) :
			base(Resources.EntityReadOnlyException, entityWhichFailed, actionType, null) { }

		protected EntityReadOnlyException(SerializationInfo info, StreamingContext context)
			:
			base(info, context) { }
	}
}
