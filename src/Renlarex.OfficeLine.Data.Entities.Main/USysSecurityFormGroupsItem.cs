using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one control entry of a form security group. GroupID, FormName and ControlKey form
		/// the key, and GroupID points to USysSecurityFormGroupNamesItem.
		/// </summary>
		[Serializable]
		public class USysSecurityFormGroupsItem : EntityItem
		{
			public const string GroupIDFieldID = "GroupID";
			public const string FormNameFieldID = "FormName";
			public const string ControlKeyFieldID = "ControlKey";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysSecurityFormGroupsItem instance.
			/// </summary>
			public USysSecurityFormGroupsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityFormGroupsItem instance.
			/// </summary>
			public USysSecurityFormGroupsItem(System.Int32 groupID, System.String formName, System.String controlKey)
			{
				// Sets all three key parts. When the item is added through a parent group, the
				// parent's UpdateConstrainedData sets GroupID again.
				this.GroupID = groupID;
				this.FormName = formName;
				this.ControlKey = controlKey;
			}

			/// <summary>
			///		Initializes a new USysSecurityFormGroupsItem instance.
			/// </summary>
			public USysSecurityFormGroupsItem(USysSecurityFormGroupsItem source)
			{
				// Copies the given item's state through the base Clone.
				this.Clone(source);
			}
		
			///<summary>Reference to USysSecurityFormGroupNamesItem.</summary>
			public System.Int32 GroupID
			{
				// Foreign key to the group. The parent overwrites it with its own GroupID.
				get { return (System.Int32) this.GetInt32(GroupIDFieldID); }
				set { this[GroupIDFieldID] = value; }
			}
			///<summary>Name of the form.</summary>
			public System.String FormName
			{
				get { return (System.String) this.GetString(FormNameFieldID); }
				set { this[FormNameFieldID] = value; }
			}
			///<summary>Unique key of the control on the form.</summary>
			public System.String ControlKey
			{
				// Together with FormName and GroupID, this value identifies the row.
				get { return (System.String) this.GetString(ControlKeyFieldID); }
				set { this[ControlKeyFieldID] = value; }
			}
			/// <summary>
			/// Hidden from binding. It is kept on the item and written back with it.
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
				get { return typeof(USysSecurityFormGroupsItem);  }
			}


			/// <summary>
			/// Creates a <see cref="USysSecurityFormGroupsItem"></see> using an adapter and a specific group I d, form name and control key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <param name="formName">A string representing the FormName value in the database</param>
			/// <param name="controlKey">A string representing the ControlKey value in the database</param>
			/// <returns>The <see cref="USysSecurityFormGroupsItem"></see></returns>
			public static USysSecurityFormGroupsItem Create(IEntityAdapter adapter, System.Int32 groupID, System.String formName, System.String controlKey)
			{
				// Builds the item in memory with its key and attaches the adapter. Nothing is
				// saved here.
				USysSecurityFormGroupsItem result = new USysSecurityFormGroupsItem(groupID, formName, controlKey);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupsItem"></see> using an adapter and a specific group I d, form name and control key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <param name="formName">A string representing the FormName value in the database</param>
			/// <param name="controlKey">A string representing the ControlKey value in the database</param>
			/// <returns>The <see cref="USysSecurityFormGroupsItem"></see></returns>
			public static USysSecurityFormGroupsItem Fetch(IEntityAdapter adapter, System.Int32 groupID, System.String formName, System.String controlKey)
			{
				// Same as the overload below with uncommittedSnapshot false.
				return Fetch(adapter, groupID, formName, controlKey, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupsItem"></see> using an adapter and a specific group I d, form name and control key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <param name="formName">A string representing the FormName value in the database</param>
			/// <param name="controlKey">A string representing the ControlKey value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSecurityFormGroupsItem"></see></returns>
			public static USysSecurityFormGroupsItem Fetch(IEntityAdapter adapter, System.Int32 groupID, System.String formName, System.String controlKey, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// All three key parts are required to hit a single row.
				queryParameters.AddClauseParameter(USysSecurityFormGroupsItem.GroupIDFieldID, groupID);
				queryParameters.AddClauseParameter(USysSecurityFormGroupsItem.FormNameFieldID, formName);
				queryParameters.AddClauseParameter(USysSecurityFormGroupsItem.ControlKeyFieldID, controlKey);
				return USysSecurityFormGroupsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupsItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSecurityFormGroupsItem"></see></returns>
			public static USysSecurityFormGroupsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<USysSecurityFormGroupsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysSecurityFormGroupsItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="groupID">An integer representing the GroupID value in the database</param>
			/// <param name="formName">A string representing the FormName value in the database</param>
			/// <param name="controlKey">A string representing the ControlKey value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int32 groupID, System.String formName, System.String controlKey)
			{
				// A key-only temporary item targets the row.
				USysSecurityFormGroupsItem tempItem = new USysSecurityFormGroupsItem(groupID, formName, controlKey);
				// Only the success flag is returned.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
			/// <summary>
			/// Empty, since this entity is a child and has no children of its own.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
			}

		}
}
