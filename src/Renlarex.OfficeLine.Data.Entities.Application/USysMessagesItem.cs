using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{

	/// <summary>
	/// Defines entity definition for the USysMessagesItem in the Application database.
	/// </summary>
	[System.Serializable]
	public class USysMessagesItem : EntityItem
	{
		#region Properties

		/// <summary>
		/// Define the field identifier for the ID field.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// Get or set the value for ID.
		/// </summary>
		public int ID
		{
			// ID is the integer key; a row with no value reads through GetInt32, not as null.
			get { return GetInt32(IDFieldID);}
			set { this[IDFieldID] = (object)value; }
		}

		/// <summary>
		/// Define the field identifier for the Message field.
		/// </summary>
		public const string MessageFieldID = "Message";

		/// <summary>
		/// Get or set the value for Message.
		/// </summary>
		public string Message
		{
			get { return GetNullableString(MessageFieldID);}
			set { this[MessageFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Message. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public string MessageValue
		{
			get { return GetString(MessageFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Type field.
		/// </summary>
		public const string TypeFieldID = "Type";

		/// <summary>
		/// Get or set the value for Type.
		/// </summary>
		public short? Type
		{
			// Type, Icon and Default are nullable shorts, each with a non-nullable Value twin for
			// callers that cannot take null.
			get { return GetNullableInt16(TypeFieldID);}
			set { this[TypeFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Type. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short TypeValue
		{
			get { return GetInt16(TypeFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Icon field.
		/// </summary>
		public const string IconFieldID = "Icon";

		/// <summary>
		/// Get or set the value for Icon.
		/// </summary>
		public short? Icon
		{
			get { return GetNullableInt16(IconFieldID);}
			set { this[IconFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Icon. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short IconValue
		{
			get { return GetInt16(IconFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Default field.
		/// </summary>
		public const string DefaultFieldID = "Default";

		/// <summary>
		/// Get or set the value for Default.
		/// </summary>
		public short? Default
		{
			// Default here is a nullable number, not a bool flag, so it does not use the -1 and 0
			// encoding.
			get { return GetNullableInt16(DefaultFieldID);}
			set { this[DefaultFieldID] = (object)value; }
		}

		/// <summary>
		/// Get the value for Default. This property cannot be bound in data binding.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public short DefaultValue
		{
			get { return GetInt16(DefaultFieldID);}
		}

		/// <summary>
		/// Define the field identifier for the Timestamp field.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Get or set the value for Timestamp.
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		[HiddenForDataBinding]
		public byte[] Timestamp
		{
			get { return GetBytes(TimestampFieldID);}
			set { this[TimestampFieldID] = (object)value; }
		}

		/// <summary>
		/// Gets the entity type that this entity item represents.
		/// </summary>
		public override System.Type EntityType 
		{
			get { return typeof(USysMessagesItem); }
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Returns a new, unsaved record with only ID set.
		/// </summary>
		public static USysMessagesItem Create(IEntityAdapter adapter, int iD)
		{
			USysMessagesItem entity = new USysMessagesItem(iD);
			entity.Adapter = adapter;
			return entity;
		}

		public static USysMessagesItem Fetch(IEntityAdapter adapter, int iD)
		{
			// Committed read by default.
			return Fetch(adapter, iD, false);
		}

		public static USysMessagesItem Fetch(IEntityAdapter adapter, int iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID is boxed as an int, so it matches the int column type.
			parameters.AddClauseParameter(USysMessagesItem.IDFieldID, (object)iD);
			return Fetch(adapter, parameters);
		}

		public static USysMessagesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysMessagesItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, int iD)
		{
			// Only the key is needed to find the row for the delete.
			USysMessagesItem entity = new USysMessagesItem(iD);
			var result = adapter.TryDelete(entity);
			// Returns false rather than throwing when the delete fails.
			return result.IsSucceeded;
		}

		#endregion

		#region Constructors

		/// <summary>
		/// Constructs an instance of the USysMessagesItem entity item.
		/// </summary>
		public USysMessagesItem()
		{
		}

		public USysMessagesItem(int iD)
		{
			ID = iD;
		}

		public USysMessagesItem(USysMessagesItem source)
		{
			// Copies the source's field values through the base Clone.
			Clone(source);
		}

		#endregion

		/// <summary>
		/// There is no child data to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}
