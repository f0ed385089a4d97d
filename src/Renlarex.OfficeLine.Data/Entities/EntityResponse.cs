using System;

namespace Renlarex.OfficeLine.Data.Entities
{
	/// <summary>
	/// Result of an entity fetch or save: the entity concerned and the state of the operation.
	/// </summary>
	public class EntityResponse : IDataAccessResult<IEntity>
	{
		public EntityResponse(IEntity entity, IDataAccessResultState state)
		{
			ReturnedResult = entity;
			State = state;
		}

		public EntityResponse(IDataAccessResultState state)
			: this(null, state)
		{
		}

		public EntityResponse(Exception exception)
			: this(null, DataAccessResultState.FailedOnException(exception))
		{
		}

		public IEntity ReturnedResult { get; set; }

		public IDataAccessResultState State { get; set; }
	}
}
