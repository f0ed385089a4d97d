using System;
using System.ComponentModel;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		/// Holds one client access right. ClientNr, UserType and UserName form the key, and Rights
		/// is an optional Int16.
		/// </summary>
		[Serializable]
		public class USysSecurityClientsItem : EntityItem
		{
			public const string ClientNrFieldID = "ClientNr";
			public const string UserTypeFieldID = "UserType";
			public const string UserNameFieldID = "UserName";
			public const string RightsFieldID = "Rights";
			public const string TimestampFieldID = "Timestamp";
			/// <summary>
			///		Initializes a new USysSecurityClientsItem instance.
			/// </summary>
			public USysSecurityClientsItem()
			{
			}

			/// <summary>
			///		Initializes a new USysSecurityClientsItem instance.
			/// </summary>
			public USysSecurityClientsItem(System.Int16 clientNr, System.Int16 userType, System.String userName)
			{
				// Only the three key parts are set. Rights stays unset until assigned.
				this.ClientNr = clientNr;
				this.UserType = userType;
				this.UserName = userName;
			}

			/// <summary>
			///		Initializes a new USysSecurityClientsItem instance.
			/// </summary>
			public USysSecurityClientsItem(USysSecurityClientsItem source)
			{
				// Copies the given item's state through the base Clone.
				this.Clone(source);
			}
		
			/// <summary>
			/// The first key part, an Int16. It is not named Mandant here even though it is typed
			/// like one.
			/// </summary>
			public System.Int16 ClientNr
			{
				get { return (System.Int16) this.GetInt16(ClientNrFieldID); }
				set { this[ClientNrFieldID] = value; }
			}
			/// <summary>
			/// The second key part. Rows for the same user name differ by this value.
			/// </summary>
			public System.Int16 UserType
			{
				get { return (System.Int16) this.GetInt16(UserTypeFieldID); }
				set { this[UserTypeFieldID] = value; }
			}
			public System.String UserName
			{
				get { return (System.String) this.GetString(UserNameFieldID); }
				set { this[UserNameFieldID] = value; }
			}
			public System.Nullable<System.Int16> Rights
			{
				// Rights is nullable, so a key can exist with no rights value stored. RightsValue
				// reads the same field as a plain Int16.
				get { return (System.Nullable<System.Int16>) this.GetNullableInt16(RightsFieldID); }
				set { this[RightsFieldID] = value; }
			}
			/// <summary>
			/// Hidden from binding. It reads Rights through GetInt16 rather than the nullable
			/// getter.
			/// </summary>
			[HiddenForDataBinding]
			[Browsable(false)]
			public System.Int16 RightsValue
			{
				get { return (System.Int16) this.GetInt16(RightsFieldID); }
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
				get { return typeof(USysSecurityClientsItem);  }
			}


			/// <summary>
			/// Creates a <see cref="USysSecurityClientsItem"></see> using an adapter and a specific client nr, user type and user name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="clientNr">An integer representing the ClientNr value in the database</param>
			/// <param name="userType">An integer representing the UserType value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <returns>The <see cref="USysSecurityClientsItem"></see></returns>
			public static USysSecurityClientsItem Create(IEntityAdapter adapter, System.Int16 clientNr, System.Int16 userType, System.String userName)
			{
				// Builds the item in memory with its key and attaches the adapter. It is not
				// persisted here.
				USysSecurityClientsItem result = new USysSecurityClientsItem(clientNr, userType, userName);
				result.Adapter = adapter;
				return result;	
			}

			#region Fetch
			/// <summary>
			/// Populates a <see cref="USysSecurityClientsItem"></see> using an adapter and a specific client nr, user type and user name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="clientNr">An integer representing the ClientNr value in the database</param>
			/// <param name="userType">An integer representing the UserType value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <returns>The <see cref="USysSecurityClientsItem"></see></returns>
			public static USysSecurityClientsItem Fetch(IEntityAdapter adapter, System.Int16 clientNr, System.Int16 userType, System.String userName)
			{
				// Same as the overload below with uncommittedSnapshot false.
				return Fetch(adapter, clientNr, userType, userName, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityClientsItem"></see> using an adapter and a specific client nr, user type and user name.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="clientNr">An integer representing the ClientNr value in the database</param>
			/// <param name="userType">An integer representing the UserType value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSecurityClientsItem"></see></returns>
			public static USysSecurityClientsItem Fetch(IEntityAdapter adapter, System.Int16 clientNr, System.Int16 userType, System.String userName, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// All three key parts go into the clause. Leaving one out would widen the match to
				// several rows.
				queryParameters.AddClauseParameter(USysSecurityClientsItem.ClientNrFieldID, clientNr);
				queryParameters.AddClauseParameter(USysSecurityClientsItem.UserTypeFieldID, userType);
				queryParameters.AddClauseParameter(USysSecurityClientsItem.UserNameFieldID, userName);
				return USysSecurityClientsItem.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityClientsItem"></see> using an adapter and a specific <see cref="QueryParameterList"/>
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSecurityClientsItem"></see></returns>
			public static USysSecurityClientsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// What comes back when no row matches is decided by the adapter.
				return adapter.Fetch<USysSecurityClientsItem>(parameters);
			}
			#endregion Fetch

			#region Delete
			/// <summary>
			/// Deletes a <see cref="USysSecurityClientsItem"></see> using an adapter and a specific primary key.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="clientNr">An integer representing the ClientNr value in the database</param>
			/// <param name="userType">An integer representing the UserType value in the database</param>
			/// <param name="userName">A string representing the UserName value in the database</param>
			/// <returns>true if the deletion was successful; otherwise false.</returns>
			public static bool Delete(IEntityAdapter adapter, System.Int16 clientNr, System.Int16 userType, System.String userName)
			{
				// A key-only temporary item targets the row. Rights is not needed to delete it.
				USysSecurityClientsItem tempItem = new USysSecurityClientsItem(clientNr, userType, userName);
				// Failure detail is dropped and only the boolean remains.
				return adapter.TryDelete(tempItem).IsSucceeded;
			}
			#endregion Delete
			/// <summary>
			/// Empty, since no child relation exists.
			/// </summary>
			protected override void UpdateConstrainedData(IEntityItem childEntity)
			{ 
			}

		}
}
