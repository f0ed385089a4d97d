using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated entity class for entity PpsChangePos of domain OfficeLine. Do not change manually!
	/// </summary>
	[Serializable]
	public class PpsChangePosItem : EntityItem
	{
		/// <summary>
		/// The identifier of the property ChangeId. This field is defined as mandatory (not null).
		/// </summary>
		public const string ChangeIdFieldID = "ChangeId";

		/// <summary>
		/// The identifier of the property ChangePosId. This field is defined as mandatory (not null).
		/// </summary>
		public const string ChangePosIdFieldID = "ChangePosId";

		/// <summary>
		/// The identifier of the property Mandant. This field is defined as mandatory (not null).
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier of the property FieldTarget.
		/// </summary>
		public const string FieldTargetFieldID = "FieldTarget";

		/// <summary>
		/// The identifier of the property FieldSource.
		/// </summary>
		public const string FieldSourceFieldID = "FieldSource";

		/// <summary>
		/// The identifier of the property Change. This field is defined as mandatory (not null).
		/// </summary>
		public const string ChangeFieldID = "Change";

		/// <summary>
		/// The identifier of the property Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsChangePosItem()
		{
		}

		/// <summary>
		/// Constructor for key fields (used if key is not autocreated).
		/// </summary>
		public PpsChangePosItem(System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant)
		{
			// The key is ChangeId, ChangePosId and Mandant; ChangeId and Mandant come from the
			// parent header.
			this.ChangeId = changeId;
			this.ChangePosId = changePosId;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Constructor used to clone the item.
		/// </summary>
		public PpsChangePosItem(PpsChangePosItem source)
		{
			// Clone copies ChangePosId too; it is reset to 0 afterwards so the copy keeps the
			// parent key parts but not the position key.
			this.Clone(source);
			// Prevent initial value of client side autocreated primary key.
			this.ChangePosId = 0;
		}


		/// <summary>
		/// Property  for field ChangeId. This value has to be set.
		/// </summary>
		public System.Int32 ChangeId
		{
			get
			{
				return GetInt32(ChangeIdFieldID);
			}
			set
			{
				this[ChangeIdFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field ChangePosId. This value has to be set.
		/// </summary>
		public System.Int32 ChangePosId
		{
			get
			{
				return GetInt32(ChangePosIdFieldID);
			}
			set
			{
				this[ChangePosIdFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field Mandant. This value has to be set.
		/// </summary>
		public System.Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field FieldTarget. This value has to be set, if the entity is new.
		/// </summary>
		public System.String FieldTarget
		{
			get
			{
				return GetNullableString(FieldTargetFieldID);
			}
			set
			{
				this[FieldTargetFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of FieldTarget.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FieldTargetValue
		{
			get
			{
				return GetString(FieldTargetFieldID);
			}
		}

		/// <summary>
		/// Property  for field FieldSource. This value has to be set, if the entity is new.
		/// </summary>
		public System.String FieldSource
		{
			get
			{
				return GetNullableString(FieldSourceFieldID);
			}
			set
			{
				this[FieldSourceFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of FieldSource.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String FieldSourceValue
		{
			get
			{
				return GetString(FieldSourceFieldID);
			}
		}

		/// <summary>
		/// Property  for field Change. This value has to be set.
		/// </summary>
		public System.Boolean Change
		{
			get
			{
				// Any nonzero stored value reads as true.
				return Convert.ToBoolean(GetInt16(ChangeFieldID));
			}
			set
			{
				// True is stored as -1 and false as 0, the same encoding as the header's IstZwang.
				if (value)
					this[ChangeFieldID] = (short)-1;
				else
					this[ChangeFieldID] = (short)0;
			}
		}

		/// <summary>
		/// Property  for field Timestamp.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#region Relation properties
		/// <summary>
		/// The Entity type for this entity.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof(PpsChangePosItem); }
		}

		#endregion

		#region Create, Fetch and Delete

		/// <summary>
		/// Create an entity of type PpsChangePosItem and initializes the entity (mandant aware).
		/// </summary>
		public static PpsChangePosItem Create(IEntityAdapter adapter, System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant)
		{
			// This item was created and not fetched from the database!
			return new PpsChangePosItem(changeId, changePosId, mandant) { Adapter = adapter };
		}

		#region Fetch
		/// <summary>
		/// Fetches a single entity of type PpsChangePosItem from the database.
		/// </summary>
		public static PpsChangePosItem Fetch(IEntityAdapter adapter, System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant)
		{
			return Fetch(adapter, changeId, changePosId, mandant, false);
		}

		/// <summary>
		/// Fetches a single entity of type PpsChangePosItem from the database.
		/// </summary>
		public static PpsChangePosItem Fetch(IEntityAdapter adapter, System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ChangeIdFieldID, changeId);
			parameters.AddClauseParameter(ChangePosIdFieldID, changePosId);
			// All three key parts are required to pick out a single row.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single entity of type PpsChangePosItem by using query parameters for filter and sort.
		/// </summary>
		public static PpsChangePosItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsChangePosItem>(parameters);
		}
		#endregion Fetch

		#region Delete
		/// <summary>
		/// Deletes an entity of type PpsChangePosItem from the database and returns whether the deletion succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int32 changeId, System.Int32 changePosId, System.Int16 mandant)
		{
			// A key-only item is enough for the adapter to delete by key.
			var entity = new PpsChangePosItem(changeId, changePosId, mandant);
			// Failure is returned as false rather than thrown.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Delete
		#endregion Create, Fetch and Delete

		#region Relation methods
		#endregion

		/// <summary>
		/// Updates the values of an child item after the current item has changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	} // class PpsChangePosItem
} // namespace
