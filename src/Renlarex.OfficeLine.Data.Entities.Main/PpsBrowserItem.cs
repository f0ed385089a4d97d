using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This is an generated entity class for entity PpsBrowser of domain OfficeLine. Do not change manually!
	/// </summary>
	[Serializable]
	public class PpsBrowserItem : EntityItem
	{
		/// <summary>
		/// The identifier of the property ID. This field is defined as mandatory (not null).
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The identifier of the property Caption.
		/// </summary>
		public const string CaptionFieldID = "Caption";

		/// <summary>
		/// The identifier of the property Table.
		/// </summary>
		public const string TableFieldID = "Table";

		/// <summary>
		/// The identifier of the property Type.
		/// </summary>
		public const string TypeFieldID = "Type";

		/// <summary>
		/// The identifier of the property Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		
		/// <summary>
		/// The default constructor.
		/// </summary>
		public PpsBrowserItem()
		{
		}

		/// <summary>
		/// Constructor for key fields (used if key is not autocreated).
		/// </summary>
		public PpsBrowserItem(System.Int16 iD)
		{
			// Only the key is set here, so every other field stays unset until assigned or
			// fetched.
			this.ID = iD;
		}

		/// <summary>
		/// Constructor used to clone the item.
		/// </summary>
		public PpsBrowserItem(PpsBrowserItem source)
		{
			// Clone copies the source's field values, ID included, so the copy keeps the same key
			// as the source.
			this.Clone(source);
		}


		/// <summary>
		/// Property  for field ID. This value has to be set.
		/// </summary>
		public System.Int16 ID
		{
			get
			{
				return GetInt16(IDFieldID);
			}
			set
			{
				this[IDFieldID] = value;
			}
		}

		/// <summary>
		/// Property  for field Caption. This value has to be set, if the entity is new.
		/// </summary>
		public System.String Caption
		{
			get
			{
				return GetNullableString(CaptionFieldID);
			}
			set
			{
				this[CaptionFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Caption.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String CaptionValue
		{
			get
			{
				return GetString(CaptionFieldID);
			}
		}

		/// <summary>
		/// Property  for field Table. This value has to be set, if the entity is new.
		/// </summary>
		public System.String Table
		{
			get
			{
				return GetNullableString(TableFieldID);
			}
			set
			{
				this[TableFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Table.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.String TableValue
		{
			get
			{
				return GetString(TableFieldID);
			}
		}

		/// <summary>
		/// Property  for field Type.
		/// </summary>
		public System.Int16? Type
		{
			get
			{
				return GetNullableInt16(TypeFieldID);
			}
			set
			{
				this[TypeFieldID] = value;
			}
		}

		/// <summary>
		/// Readonly property for not hidden binding data of Type.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public System.Int16 TypeValue
		{
			get
			{
				return GetInt16(TypeFieldID);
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
			get { return typeof(PpsBrowserItem); }
		}

		/// <summary>
		/// The related entity PpsBrowserFields. This is used for update assignment to the BindingSource.
		/// </summary>
		[TypeContained(typeof(PpsBrowserFieldsItem))]
		public PpsBrowserFieldsSet RelatedPpsBrowserFields
		{
			get
			{
				// The child set is cached in the container under this name, so the database is
				// only queried on first access and later reads return the same instance.
				PpsBrowserFieldsSet relatedEntity = (PpsBrowserFieldsSet) Container.GetChild("RelatedPpsBrowserFields");
				if (relatedEntity == null)
				{
					// For a new item this yields an empty set without touching the database.
					relatedEntity = GetRelatedPpsBrowserFields();
					// Setting Parent ties the set to this item, so key changes here can be pushed
					// to its children through UpdateConstrainedData.
					relatedEntity.Parent = this;
					Container.AddChild("RelatedPpsBrowserFields", relatedEntity);
				}
				return relatedEntity;
			}
		}
		#endregion

		#region Create, Fetch and Delete

		/// <summary>
		/// Create an entity of type PpsBrowserItem and initializes the entity.
		/// </summary>
		public static PpsBrowserItem Create(IEntityAdapter adapter, System.Int16 iD)
		{
			// This item was created and not fetched from the database!
			return new PpsBrowserItem(iD) { Adapter = adapter };
		}

		#region Fetch
		/// <summary>
		/// Fetches a single entity of type PpsBrowserItem from the database.
		/// </summary>
		public static PpsBrowserItem Fetch(IEntityAdapter adapter, System.Int16 iD)
		{
			// Reads only committed data; use the overload with uncommittedSnapshot set to true to
			// see uncommitted rows.
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Fetches a single entity of type PpsBrowserItem from the database.
		/// </summary>
		public static PpsBrowserItem Fetch(IEntityAdapter adapter, System.Int16 iD, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// ID is the whole key, so the filter matches at most one row.
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a single entity of type PpsBrowserItem by using query parameters for filter and sort.
		/// </summary>
		public static PpsBrowserItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsBrowserItem>(parameters);
		}
		#endregion Fetch

		#region Delete
		/// <summary>
		/// Deletes an entity of type PpsBrowserItem from the database and returns whether the deletion succeeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, System.Int16 iD)
		{
			// A throwaway item that carries only the key is enough for the adapter to delete by
			// key.
			var entity = new PpsBrowserItem(iD);
			// Failure is reported as false rather than thrown, so callers must check the result.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion Delete
		#endregion Create, Fetch and Delete

		#region Relation methods

		/// <summary>
		/// Returns a typed entity set of type PpsBrowserFieldsItem for the related entity.
		/// </summary>
		public PpsBrowserFieldsSet GetRelatedPpsBrowserFields()
		{
			// A new item has no stored children yet, so querying by its ID would be pointless.
			if (this.State == EntityDataState.New)
				return new PpsBrowserFieldsSet();

			// Children are matched on ID, the same field that UpdateConstrainedData copies into
			// each child.
			return PpsBrowserFieldsSet.Fetch(this.Adapter, this.ID, false);
		}
		#endregion

		/// <summary>
		/// Updates the values of an child item after the current item has changed.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Keeps each child's ID equal to this item's ID; other child types are left untouched.
			if (childEntity is PpsBrowserFieldsItem) 
			{
				((PpsBrowserFieldsItem) childEntity).ID = this.ID;
			}
		}
	} // class PpsBrowserItem
} // namespace
