using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one recent-list entry. Its key has six parts: mandant, user name, app, token,
		/// resource and name. Value carries the payload and Timestamp comes from the store.
		/// </summary>
		[Serializable]
		public class USysRecentListsItem : EntityItem
		{
			public const string MandantFieldID = "Mandant";
			public const string UserNameFieldID = "UserName";
			public const string AppFieldID = "App";
			public const string TokenFieldID = "Token";
			public const string ResourceFieldID = "Resource";
			public const string NameFieldID = "Name";
			public const string ValueFieldID = "Value";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysRecentListsItem instance.
			/// </summary>
			public USysRecentListsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysRecentListsItem instance.
			/// </summary>
			public USysRecentListsItem(System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name)
			{
				// Sets only the six key fields. Value stays unset until assigned, so an item built
				// here is enough to identify a row but carries no payload.
				this.Mandant = mandant;
				this.UserName = userName;
				this.App = app;
				this.Token = token;
				this.Resource = resource;
				this.Name = name;
			}

			/// <summary>
			///		Initializes a new USysRecentListsItem instance.
			/// </summary>
			public USysRecentListsItem(USysRecentListsItem source)
			{
				// Copies the state of the given item through the base Clone. What exactly is
				// copied is decided there, not here.
				this.Clone(source);
			}
		
			/// <summary>
			/// The first key part, also used alone to filter whole sets.
			/// </summary>
			public System.Int16 Mandant
			{
				get { return (System.Int16) this.GetInt16(MandantFieldID); }
				set { this[MandantFieldID] = value; }
			}
			///<summary>The user who created this entry.</summary>
			public System.String UserName
			{
				get { return (System.String) this.GetString(UserNameFieldID); }
				set { this[UserNameFieldID] = value; }
			}
			///<summary>The application the entry is created for.</summary>
			public System.String App
			{
				get { return (System.String) this.GetString(AppFieldID); }
				set { this[AppFieldID] = value; }
			}
			///<summary>An additional application dependent distinguisher.</summary>
			public System.String Token
			{
				get { return (System.String) this.GetString(TokenFieldID); }
				set { this[TokenFieldID] = value; }
			}
			///<summary>A distinguishing name for the object.</summary>
			public System.String Resource
			{
				get { return (System.String) this.GetString(ResourceFieldID); }
				set { this[ResourceFieldID] = value; }
			}
			///<summary>This name is unique for each combination of application, token, resource, and user name.</summary>
			public System.String Name
			{
				get { return (System.String) this.GetString(NameFieldID); }
				set { this[NameFieldID] = value; }
			}
			///<summary>A piece of text containing relevant information about the resource.</summary>
			public System.String Value
			{
				// Value reads through the nullable string getter, so an unset column can come back
				// here. ValueValue reads the same field through the plain getter.
				get { return (System.String) this.GetNullableString(ValueFieldID); }
				set { this[ValueFieldID] = value; }
			}
			/// <summary>
			/// Hidden from binding and from designers, so grids show only Value. Both properties
			/// read the same ValueFieldID field.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.String ValueValue
			{
				get { return (System.String) this.GetString(ValueFieldID); }
			}
			/// <summary>
			/// Hidden from binding. The value is kept on the item and written back with it, and it
			/// is not meant for display.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Byte[] Timestamp
			{
				get { return (System.Byte[]) this.GetBytes(TimestampFieldID); }
				set { this[TimestampFieldID] = value; }
			}

			/// <summary>
			/// Reports the concrete item type, which must match the class. A copied class that
			/// keeps the old typeof would be treated as the wrong entity.
			/// </summary>
			public override Type EntityType
			{
				get { return typeof(USysRecentListsItem);  }
			}


			/// <summary>
			/// Creates a <see cref="USysRecentListsItem"></see> using an adapter and a specific mandant, user name, app, token, resource and name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <param name="app">A string representing the App value in the database</param>
			/// <param name="token">A string representing the Token value in the database</param>
			/// <param name="resource">A string representing the Resource value in the database</param>
			/// <param name="name">A string representing the Name value in the database</param>
			/// <returns>The <see cref="USysRecentListsItem"></see></returns>
			public static USysRecentListsItem Create(IEntityAdapter adapter, System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name)
			{
				// The item is only built in memory. No row is read or written here, and the
				// adapter is attached so later operations on the item can reach the store.
				USysRecentListsItem result = new USysRecentListsItem(mandant, userName, app, token, resource, name);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysRecentListsItem"></see> using an adapter and a specific mandant, user name, app, token, resource and name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <param name="app">A string representing the App value in the database</param>
			/// <param name="token">A string representing the Token value in the database</param>
			/// <param name="resource">A string representing the Resource value in the database</param>
			/// <param name="name">A string representing the Name value in the database</param>
			/// <returns>The <see cref="USysRecentListsItem"></see></returns>
			public static USysRecentListsItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name)
			{
				// Same as the overload below with uncommittedSnapshot false, which reads committed
				// data only.
				return Fetch(adapter, mandant, userName, app, token, resource, name, false);
			}

			/// <summary>
			/// Populates a <see cref="USysRecentListsItem"></see> using an adapter and a specific mandant, user name, app, token, resource and name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <param name="app">A string representing the App value in the database</param>
			/// <param name="token">A string representing the Token value in the database</param>
			/// <param name="resource">A string representing the Resource value in the database</param>
			/// <param name="name">A string representing the Name value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysRecentListsItem"></see></returns>
			public static USysRecentListsItem Fetch(IEntityAdapter adapter, System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name, bool uncommittedSnapshot)
			{
				// All six key parts become clause parameters. Passing a different value for any
				// one of them targets a different row.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				queryParameters.AddClauseParameter(USysRecentListsItem.MandantFieldID, mandant);
				queryParameters.AddClauseParameter(USysRecentListsItem.UserNameFieldID, userName);
				queryParameters.AddClauseParameter(USysRecentListsItem.AppFieldID, app);
				queryParameters.AddClauseParameter(USysRecentListsItem.TokenFieldID, token);
				queryParameters.AddClauseParameter(USysRecentListsItem.ResourceFieldID, resource);
				queryParameters.AddClauseParameter(USysRecentListsItem.NameFieldID, name);
				// Goes through the generic overload, so both keyed paths end in the same adapter
				// call.
				return USysRecentListsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysRecentListsItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysRecentListsItem"></see></returns>
			public static USysRecentListsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter, not by this
				// method.
				return adapter.Fetch<USysRecentListsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysRecentListsItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">An integer representing the Mandant value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <param name="app">A string representing the App value in the database</param>
			/// <param name="token">A string representing the Token value in the database</param>
			/// <param name="resource">A string representing the Resource value in the database</param>
			/// <param name="name">A string representing the Name value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name)
			{
				// A temporary item holding only the six key fields is enough to find the row. No
				// data is loaded first, and the adapter is passed to TryDelete directly rather
				// than attached to the item.
				USysRecentListsItem tempItem = new USysRecentListsItem(mandant, userName, app, token, resource, name);
				// The result reduces to IsSucceeded, so the reason for a failure is not passed on
				// to the caller.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
			/// <summary>
			/// Empty on purpose. This entity has no child relation whose key fields would need
			/// syncing.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
			}

		}
}
