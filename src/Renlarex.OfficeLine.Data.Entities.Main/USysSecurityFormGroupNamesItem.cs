using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one form security group, keyed by GroupID. It is the parent of
		/// USysSecurityFormGroupsItem rows that share the same GroupID.
		/// </summary>
		[Serializable]
		public class USysSecurityFormGroupNamesItem : EntityItem
		{
			public const string GroupIDFieldID = "GroupID";
			public const string GroupNameFieldID = "GroupName";
			public const string DescriptionFieldID = "Description";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysSecurityFormGroupNamesItem instance.
			/// </summary>
			public USysSecurityFormGroupNamesItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityFormGroupNamesItem instance.
			/// </summary>
			public USysSecurityFormGroupNamesItem(System.Int32 groupID)
			{
				// Sets only the GroupID. Name and description stay unset.
				this.GroupID = groupID;
			}

			/// <summary>
			///		Initializes a new USysSecurityFormGroupNamesItem instance.
			/// </summary>
			public USysSecurityFormGroupNamesItem(USysSecurityFormGroupNamesItem source)
			{
				// Copies the given item's state through the base Clone.
				this.Clone(source);
			}
		
			///<summary>The id of the group.</summary>
			public System.Int32 GroupID
			{
				// Key of the group. Children receive this value through UpdateConstrainedData, so
				// a changed GroupID reaches them only on the next sync.
				get { return (System.Int32) this.GetInt32(GroupIDFieldID); }
				set { this[GroupIDFieldID] = value; }
			}
			///<summary>The name of the form group.</summary>
			public System.String GroupName
			{
				// Nullable name. GroupNameValue reads the same field through the plain getter.
				get { return (System.String) this.GetNullableString(GroupNameFieldID); }
				set { this[GroupNameFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of GroupName.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String GroupNameValue
			{
				get { return (System.String) this.GetString(GroupNameFieldID); }
			}
			public System.String Description
			{
				// Optional description. DescriptionValue reads the same field through the plain
				// getter.
				get { return (System.String) this.GetNullableString(DescriptionFieldID); }
				set { this[DescriptionFieldID] = value; }
			}
			/// <summary>
			/// Hidden plain-getter counterpart of Description.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String DescriptionValue
			{
				get { return (System.String) this.GetString(DescriptionFieldID); }
			}
			/// <summary>
			/// Hidden from binding. It is carried on the item with its other fields.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return (System.Byte[]) this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			public override Type EntityType
			{
				// Must name this class for the base type checks.
				get { return typeof(USysSecurityFormGroupNamesItem);  }
			}
			/// <summary>
			/// The attribute declares the item type held by the related set. It must stay in line
			/// with the set type returned below.
			/// </summary>
			[TypeContained(typeof(USysSecurityFormGroupsItem))]
			public USysSecurityFormGroupsSet RelatedUSysSecurityFormGroups
			{
				get
				{
					// The child set is cached in the Container under this name. The string must
					// equal the one passed to AddChild below, or the set is fetched again on every
					// access.
					USysSecurityFormGroupsSet result = this.Container.GetChild("RelatedUSysSecurityFormGroups") as USysSecurityFormGroupsSet;
					if (result == null)
					{
						// Loaded lazily on first access. A new item gets an empty set here with no
						// database call.
						result = this.GetRelatedUSysSecurityFormGroups();
						// Setting the parent lets the child set link back to this group item.
						result.Parent = this;
						// Cached so later reads return the same instance, including any unsaved
						// changes made to it.
						this.Container.AddChild("RelatedUSysSecurityFormGroups", result);
					}
							
					return result;
				}
			}

			/// <summary>
			/// Creates a <see cref="USysSecurityFormGroupNamesItem"></see> using an adapter and a specific group I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesItem"></see></returns>
			public static USysSecurityFormGroupNamesItem Create(IEntityAdapter adapter, System.Int32 groupID)
			{
				// Builds the item in memory with the given GroupID and attaches the adapter.
				// Nothing is saved here.
				USysSecurityFormGroupNamesItem result = new USysSecurityFormGroupNamesItem(groupID);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesItem"></see> using an adapter and a specific group I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesItem"></see></returns>
			public static USysSecurityFormGroupNamesItem Fetch(IEntityAdapter adapter, System.Int32 groupID)
			{
				// Same as the overload below with uncommittedSnapshot false.
				return Fetch(adapter, groupID, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesItem"></see> using an adapter and a specific group I d.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesItem"></see></returns>
			public static USysSecurityFormGroupNamesItem Fetch(IEntityAdapter adapter, System.Int32 groupID, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// The GroupID alone identifies the row.
				queryParameters.AddClauseParameter(USysSecurityFormGroupNamesItem.GroupIDFieldID, groupID);
				return USysSecurityFormGroupNamesItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesItem"></see></returns>
			public static USysSecurityFormGroupNamesItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<USysSecurityFormGroupNamesItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysSecurityFormGroupNamesItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 groupID)
			{
				// A key-only temporary item targets the row. The child rows are neither loaded nor
				// touched by this method.
				USysSecurityFormGroupNamesItem tempItem = new USysSecurityFormGroupNamesItem(groupID);
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete

			/// <summary>
			///		Populates the <see cref="RelatedUSysSecurityFormGroups">RelatedUSysSecurityFormGroups</see> property by retrieving its value from the database.
			/// </summary>
			/// <returns>Instance of the related set.</returns>
			public USysSecurityFormGroupsSet GetRelatedUSysSecurityFormGroups()
			{
				// A New item has no stored children yet, so no query is sent and an empty set is
				// returned.
				if (this.State == EntityDataState.New)
				{
					return new USysSecurityFormGroupsSet();
				}
				else
				{
					// Child rows are read by GroupID with uncommittedSnapshot false, through this
					// item's own adapter.
					return USysSecurityFormGroupsSet.FetchByUSysSecurityFormGroupNames(this.Adapter, this.GroupID, false);
				}
			}


			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
				// Copies the parent key into each child form group, so children always carry their
				// parent's GroupID. Other entity types are ignored.
				if (childEntity is USysSecurityFormGroupsItem)
				{
					((USysSecurityFormGroupsItem) childEntity).GroupID = this.GroupID;
					return;
				}
			}

		}
}
