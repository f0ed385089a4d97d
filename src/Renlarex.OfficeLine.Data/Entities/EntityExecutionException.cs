/*
 * Exception for a failed insert, update or delete that keeps the failed entity and the action
 * type. Both are serialized alongside the entity type name held by EntityException, and Message
 * combines the base message with a formatted detail naming the entity type, the localized action
 * and the inner exception's message.
 */
using System;
using System.Globalization;
using System.Runtime.Serialization;
using System.Security.Permissions;

using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Entities
{
	[Serializable]
	public class EntityExecutionException : EntityException
	{
		public EntityExecutionException() : base(Resources.EntityExecutionException) { _actionType = EntityActionType.None; }

		public EntityExecutionException(string message) : base(message) { _actionType = EntityActionType.None; }

		public EntityExecutionException(string message, Exception innerException) :
			base(message, innerException) { _actionType = EntityActionType.None; }

		public EntityExecutionException(IEntity entityWhichFailed, EntityActionType actionType, Exception ex) :
			this(Resources.EntityExecutionException, entityWhichFailed, actionType, ex) { }

		public EntityExecutionException(string message, IEntity entityWhichFailed, EntityActionType actionType, Exception ex) :
			base(message, entityWhichFailed == null ? null : entityWhichFailed.EntityType.Name, ex)
		{
			_entityWhichFailed = entityWhichFailed;
			_actionType = actionType;
		}

		protected EntityExecutionException(SerializationInfo info, StreamingContext context)
			:
			base(info, context)
		{
			if (info == null)
			{
				throw DataExceptionManager.ArgumentNull("info");
			}
			_entityWhichFailed = (IEntity)info.GetValue(_entityWhichFailedName, typeof(IEntity));
			// The action type is read back as an integer and cast to the enum.
			_actionType = (EntityActionType)info.GetInt32(_actionName);
		}

		[SecurityPermissionAttribute(SecurityAction.Demand, SerializationFormatter = true)]
		public override void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			if (info == null)
			{
				throw DataExceptionManager.ArgumentNull("info");
			}

			info.AddValue(_entityWhichFailedName, _entityWhichFailed);
			info.AddValue(_actionName, _actionType);

			base.GetObjectData(info, context);
		}

		public IEntity EntityWhichFailed { get { return _entityWhichFailed; } }
		public EntityActionType ActionType { get { return _actionType; } }
		public override string Message
		{
			get
			{
				string innerExceptionMessage = InnerException == null ? String.Empty : InnerException.Message;
				string actionType = String.Empty;
				// Actions other than Insert, Update and Delete, such as None, leave the action
				// text empty in the detail.
				switch (ActionType)
				{
					case EntityActionType.Insert:
						actionType = Resources.EntityActionInsert;
						break;
					case EntityActionType.Update:
						actionType = Resources.EntityActionUpdate;
						break;
					case EntityActionType.Delete:
						actionType = Resources.EntityActionDelete;
						break;
				}
				string entityMessageDetail = String.Format(CultureInfo.InvariantCulture, Resources.EntityExecutionExceptionParams, EntityTypeName, actionType, innerExceptionMessage);
				// Pipe characters in the resource texts are turned into line breaks, so the base
				// message and detail can span several lines.
				return (base.Message + Environment.NewLine + entityMessageDetail).Replace("|", Environment.NewLine);
			}
		}

		private const string _entityWhichFailedName = "_entityWhichFailed";
		private const string _actionName = "_actionType";

		private IEntity _entityWhichFailed;
		private EntityActionType _actionType;
	}
}
