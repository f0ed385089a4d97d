using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated entity class for entity PpsChangeHeader of domain OfficeLine. Do not change manually!
	/// </summary>
	[Serializable]
	public class PpsChangeHeaderItem : EntityItem
	{
		/// <summary>
		/// The identifier of the property ChangeId. This field is defined as mandatory (not null).
		/// </summary>
		public const string ChangeIdFieldID = "ChangeId";

		/// <summary>
		/// The identifier of the property Mandant. This field is defined as mandatory (not null).
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The identifier of the property Abgleichtyp. This field is defined as mandatory (not null).
		/// </summary>
		public const string AbgleichtypFieldID = "Abgleichtyp";

		/// <summary>
		/// The identifier of the property TableSource.
		/// </summary>
		public const string TableSourceFieldID = "TableSource";

		/// <summary>
		/// The identifier of the property TableTarget.
		/// </summary>
		public const string TableTargetFieldID = "TableTarget";

		/// <summary>
		/// The identifier of the property QuerySource.
		/// </summary>
		public const string QuerySourceFieldID = "QuerySource";

		/// <summary>
		/// The identifier of the property QueryTarget.
		/// </summary>
		public const string QueryTargetFieldID = "QueryTarget";

		/// <summary>
		/// The identifier of the property IstZwang. This field is defined as mandatory (not null).
		/// </summary>
		public const string IstZwangFieldID = "IstZwang";

		/// <summary>
		/// The identifier of the property Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsChangeHeaderItem()
		{
		}

		/// <summary>
		/// Constructor for key fields (used if key is not autocreated).
		/// </summary>
		public PpsChangeHeaderItem(System.Int32 changeId, System.Int16 mandant)
		{
			// The key is ChangeId together with Mandant; both must be set for a fetch or delete to
			// hit the right row.
			this.ChangeId = changeId;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Constructor used to clone the item.
		/// </summary>
		public PpsChangeHeaderItem(PpsChangeHeaderItem source)
		{
			// Clone copies ChangeId too, and it is reset to 0 afterwards so the copy does not
			// reuse the source key.
			this.Clone(source);
			// Prevent initial value of client side autocreated primary key.
			this.ChangeId = 0;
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
		/// Property  for field Abgleichtyp. This value has to be set.
		/// </summary>
		public System.String Abgleichtyp
		{
			get
			{
				return GetString(AbgleichtypFieldID);
			}
			set
			{
				this[AbgleichtypFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field TableSource. This value has to be set, if the entity is new.
		/// </summary>
		public System.String TableSource
		{
			get
			{
				return GetNullableString(TableSourceFieldID);
			}
			set
			{
				this[TableSourceFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of TableSource.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String TableSourceValue
		{
			get
			{
				return GetString(TableSourceFieldID);
			}
		}

		/// <summary>
		/// Property  for field TableTarget. This value has to be set, if the entity is new.
		/// </summary>
		public System.String TableTarget
		{
			get
			{
				return GetNullableString(TableTargetFieldID);
			}
			set
			{
				this[TableTargetFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of TableTarget.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String TableTargetValue
		{
			get
			{
				return GetString(TableTargetFieldID);
			}
		}

		/// <summary>
		/// Property  for field QuerySource. This value has to be set, if the entity is new.
		/// </summary>
		public System.String QuerySource
		{
			get
			{
				return GetNullableString(QuerySourceFieldID);
			}
			set
			{
				this[QuerySourceFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of QuerySource.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String QuerySourceValue
		{
			get
			{
				return GetString(QuerySourceFieldID);
			}
		}

		/// <summary>
		/// Property  for field QueryTarget. This value has to be set, if the entity is new.
		/// </summary>
		public System.String QueryTarget
		{
			get
			{
				return GetNullableString(QueryTargetFieldID);
			}
			set
			{
				this[QueryTargetFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of QueryTarget.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String QueryTargetValue
		{
			get
			{
				return GetString(QueryTargetFieldID);
			}
		}

		/// <summary>
		/// Property  for field IstZwang. This value has to be set.
		/// </summary>
		public System.Boolean IstZwang
		{
			get
			{
				// Any nonzero stored value reads as true, so both -1 and 1 count as true.
				return Convert.ToBoolean(GetInt16(IstZwangFieldID));
			}
			set
			{
				// True is stored as -1 and false as 0; other code comparing the raw column must
				// expect -1, not 1.
				if (value)
					this[IstZwangFieldID] = (short)-1;
				else
					this[IstZwangFieldID] = (short)0;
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
			get { return typeof(PpsChangeHeaderItem); }
		}

		/// <summary>
		/// The related entity PpsChangePos. This is used for update assignment to the BindingSource.
		/// </summary>
		[TypeContained(typeof(PpsChangePosItem))]
		public PpsChangePosSet RelatedPpsChangePos
		{
			get
			{
				// The child set is cached per item, so later reads do not query again until the
				// container drops it.
				PpsChangePosSet relatedEntity = (PpsChangePosSet) Container.GetChild("RelatedPpsChangePos");
				if (relatedEntity == null)
				{
					// For a new item this returns an empty set rather than fetching.
					relatedEntity = GetRelatedPpsChangePos();
					relatedEntity.Parent = this;
					Container.AddChild("RelatedPpsChangePos", relatedEntity);
				}
				return relatedEntity;
			}
		}
		#endregion

		#region Create, Fetch and Delete

		/// <summary>
		/// Create an entity of type PpsChangeHeaderItem and initializes the entity (mandant aware).
		/// </summary>
		public static PpsChangeHeaderItem Create(IEntityAdapter adapter, System.Int32 changeId, System.Int16 mandant)
		{
			// This item was created and not fetched from the database!
			return new PpsChangeHeaderItem(changeId, mandant) { Adapter = adapter };
		}

		#region Fetch
		/// <summary>
		/// Fetches a single entity of type PpsChangeHeaderItem from the database.
		/// </summary>
		public static PpsChangeHeaderItem Fetch(IEntityAdapter adapter, System.Int32 changeId, System.Int16 mandant)
		{
			return Fetch(adapter, changeId, mandant, false);
		}

		/// <summary>
		/// Fetches a single entity of type PpsChangeHeaderItem from the database.
		/// </summary>
		public static PpsChangeHeaderItem Fetch(IEntityAdapter adapter, System.Int32 changeId, System.Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(ChangeIdFieldID, changeId);
			// Mandant is part of the key, so the same ChangeId under another Mandant is a
			// different row.
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single entity of type PpsChangeHeaderItem by using query parameters for filter and sort.
		/// </summary>
		public static PpsChangeHeaderItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsChangeHeaderItem>(parameters);
		}
		#endregion Fetch

		#region Delete
		/// <summary>
		/// Deletes an entity of type PpsChangeHeaderItem from the database and returns whether the deletion succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int32 changeId, System.Int16 mandant)
		{
			// A key-only item is enough for the adapter to delete by key.
			var entity = new PpsChangeHeaderItem(changeId, mandant);
			// Failure is returned as false rather than thrown.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Delete
		#endregion Create, Fetch and Delete

		#region Relation methods

		/// <summary>
		/// Returns a typed entity set of type PpsChangePosItem for the related entity.
		/// </summary>
		public PpsChangePosSet GetRelatedPpsChangePos()
		{
			if (this.State == EntityDataState.New)
				return new PpsChangePosSet();

			// Children are selected by both ChangeId and Mandant, matching the fields that
			// UpdateConstrainedData propagates.
			return PpsChangePosSet.Fetch(this.Adapter, this.ChangeId, this.Mandant, false);
		}
		#endregion

		/// <summary>
		/// Updates the values of an child item after the current item has changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies both key parts into each position so it stays under this header if ChangeId
			// or Mandant changes.
			if (childEntity is PpsChangePosItem) 
			{
				((PpsChangePosItem) childEntity).ChangeId = this.ChangeId;
				((PpsChangePosItem) childEntity).Mandant = this.Mandant;
			}
		}
	} // class PpsChangeHeaderItem
} // namespace
