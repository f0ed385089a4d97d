/*
 * Base exception for entity operations that also carries the name of the entity type involved. The
 * name is set by constructor, exposed through EntityTypeName and written to and read from the
 * serialization stream so it survives remoting or binary serialization.
 */
using System;

using System.Runtime.Serialization;
using System.Security.Permissions;

using Renlarex.OfficeLine.Data.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data.Entities
{
	[Serializable]
	public class EntityException : OfficeLineException
	{
		public EntityException() : base(Resources.EntityException) { }

		public EntityException(string message) : base(message) { }

		public EntityException(string message, Exception innerException) :
			base(message, innerException) { }

		public EntityException(string message, string entityTypeName) :
			base(message)
		{
			_entityTypeName = entityTypeName;
		}

		public EntityException(string message, string entityTypeName, Exception innerException) :
			base(message, innerException)
		{
			_entityTypeName = entityTypeName;
		}

		protected EntityException(SerializationInfo info, StreamingContext context)
			:
			base(info, context)
		{
			// Deserialization expects the entity type name entry; SerializationInfo.GetString
			// throws if the stream lacks it.
			if (info == null)
			{
				throw DataExceptionManager.ArgumentNull("info");
			}
			_entityTypeName = info.GetString(_entityTypeNameName);
		}

		[SecurityPermissionAttribute(SecurityAction.Demand, SerializationFormatter = true)]
		public override void GetObjectData(SerializationInfo info, StreamingContext context)
		{
			if (info == null)
			{
				throw DataExceptionManager.ArgumentNull("info");
			}
			// The name is added before the base data, under the same key the deserialization
			// constructor reads.
			info.AddValue(_entityTypeNameName, _entityTypeName, typeof(string));
			base.GetObjectData(info, context);
		}
		public string EntityTypeName { get { return _entityTypeName; } }

		private const string _entityTypeNameName = "_entityTypeName";

		private string _entityTypeName;
	}
}
