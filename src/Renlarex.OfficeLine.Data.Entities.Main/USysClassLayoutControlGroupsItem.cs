using System;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

///--------------------------------------------------------------------------------
/// <summary>
/// Datenbanktabelle [USysClassLayoutControlGroups]
/// Haupt-Entity
/// </summary>
///--------------------------------------------------------------------------------
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Entity for one [USysClassLayoutControlGroups] row, keyed by Class and GroupName; it owns the
	/// controls of the same Class and GroupName.
	/// </summary>
	[global::System.Serializable()]
	public class USysClassLayoutControlGroupsItem : EntityItem 
	{
		#region  Spalten
		public const string ClassValueFieldID = "Class";
		public const string GroupNameFieldID = "GroupName";
		public const string DescriptionFieldID = "Description";
		public const string DefaultTabFieldID = "DefaultTab";
		public const string LayoutTabFieldID = "LayoutTab";
		public const string GroupLeftFieldID = "GroupLeft";
		public const string GroupTopFieldID = "GroupTop";
		public const string TimestampFieldID = "Timestamp";
		#endregion
		
		#region  Konstruktoren and copy method

		public USysClassLayoutControlGroupsItem()
		{
		}

		public USysClassLayoutControlGroupsItem(string classValue, string groupName)
		{
			ClassValue = classValue;
			GroupName = groupName;
		}

		public USysClassLayoutControlGroupsItem(USysClassLayoutControlGroupsItem source) 
		{
			Clone(source);
		}
		
		#endregion
		
		#region  Datentabellen-Eigenschaften

		public string ClassValue
		{
			get { return GetString(ClassValueFieldID); }
			set { this[ClassValueFieldID] = value; }
		}

		public string GroupName
		{
			get { return GetString(GroupNameFieldID); }
			set { this[GroupNameFieldID] = value; }
		}

		public string Description
		{
			get { return GetNullableString(DescriptionFieldID); }
			set { this[DescriptionFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string DescriptionValue
		{
			get { return GetString(DescriptionFieldID); }
		}

		public string DefaultTab
		{
			get { return GetNullableString(DefaultTabFieldID); }
			set { this[DefaultTabFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public string DefaultTabValue
		{
			get { return GetString(DefaultTabFieldID); }
		}

		public Int16? LayoutTab
		{
			get { return GetNullableInt16(LayoutTabFieldID); }
			set { this[LayoutTabFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 LayoutTabValue
		{
			get { return GetInt16(LayoutTabFieldID); }
		}

		public Int16? GroupLeft
		{
			get { return GetNullableInt16(GroupLeftFieldID); }
			set { this[GroupLeftFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 GroupLeftValue
		{
			get { return GetInt16(GroupLeftFieldID); }
		}

		public Int16? GroupTop
		{
			get { return GetNullableInt16(GroupTopFieldID); }
			set { this[GroupTopFieldID] = value; }
		}
		/// <summary>
		/// Read only property. 
		/// Not persistent, not to be used for insert or update operation
		/// </summary>
		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public Int16 GroupTopValue
		{
			get { return GetInt16(GroupTopFieldID); }
		}

		[HiddenForDataBinding()]
		[global::System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get { return (byte[])GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion
	
		public override Type EntityType 
		{ 
			get { return typeof(USysClassLayoutControlGroupsItem); }
		}

		/// <summary>
		/// Loaded on first access and then cached in Container under
		/// "RelatedUSysClassLayoutControls"; later reads return the same set instance without
		/// querying again.
		/// </summary>
		[TypeContained(typeof(USysClassLayoutControlsItem))]
		public USysClassLayoutControlsSet RelatedUSysClassLayoutControls
		{
			get
			{
				USysClassLayoutControlsSet items = (USysClassLayoutControlsSet)Container.GetChild("RelatedUSysClassLayoutControls");
				if(items == null)
				{
					items = GetRelatedUSysClassLayoutControls();
					// Sets Parent so that the children in this set are tied to this group.
					items.Parent = this;
					// Caches the set; fetching the group again is what loads a fresh copy.
					Container.AddChild("RelatedUSysClassLayoutControls", items);
				}
				return items;
			}
		}

		/// <summary>
		/// Creates a new instance of the USysClassLayoutControlGroupsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] for which to create the instance</param>
		/// <param name="groupName">Value of field [GroupName] for which to create the instance</param>		
        public static USysClassLayoutControlGroupsItem Create(IEntityAdapter adapter, string classValue, string groupName)
		{
            USysClassLayoutControlGroupsItem item = new USysClassLayoutControlGroupsItem(classValue, groupName);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Fetches one instance of the USysClassLayoutControlGroupsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="groupName">Value of field [GroupName] fr which to fetch the entity</param>		
		public static USysClassLayoutControlGroupsItem Fetch(IEntityAdapter adapter, string classValue, string groupName)
		{
            return Fetch(adapter, classValue, groupName, false);
		}

		/// <summary>
		/// Fetches one instance of the USysClassLayoutControlGroupsItem class
		/// </summary>
		/// <param name="adapter">Language independent layer for physical database access</param>
		/// <param name="classValue">Value of field [Class] fr which to fetch the entity</param>
		/// <param name="groupName">Value of field [GroupName] fr which to fetch the entity</param>		
		public static USysClassLayoutControlGroupsItem Fetch(IEntityAdapter adapter, string classValue, string groupName, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(ClassValueFieldID, classValue);
            parameters.AddClauseParameter(GroupNameFieldID, groupName);
            return Fetch(adapter, parameters);
		}

		public static USysClassLayoutControlGroupsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysClassLayoutControlGroupsItem>(parameters);
		}

		public static bool Delete(IEntityAdapter adapter, string classValue, string groupName)
		{
            USysClassLayoutControlGroupsItem item = new USysClassLayoutControlGroupsItem(
                classValue,groupName);
            return adapter.TryDelete(item).IsSucceeded;
		}
		/// <summary>
		/// A new group has no stored controls yet, so it gets an empty set instead of a query;
		/// otherwise the controls are fetched by this group's Class and GroupName.
		/// </summary>
		public USysClassLayoutControlsSet GetRelatedUSysClassLayoutControls()
		{
			if(State == EntityDataState.New)
				return new USysClassLayoutControlsSet();
			else
				return USysClassLayoutControlsSet.Fetch(Adapter, ClassValue, GroupName, false);
		}

		///--------------------------------------------------------------------------------
		/// <summary>
		/// Updates fields of this instance that might be contained 
		/// within a related entity and that are bound to the current entities primary key.
		/// </summary>
		/// <param name="childEntity">entity within which to update constrained fields</param>
		///--------------------------------------------------------------------------------		
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Copies this group's key into a child control so that it points at this group; this
			// only works if it runs whenever the children are tied to the parent.
			if(childEntity is USysClassLayoutControlsItem)
			{
				((USysClassLayoutControlsItem)childEntity).ClassValue = ClassValue;
				((USysClassLayoutControlsItem)childEntity).GroupName = GroupName;
			}
		}
	}
}
