using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysSecurityClientsItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysSecurityClientsSet : EntitySet<USysSecurityClientsItem>
		{


			/// <summary>
			///		Initializes a new USysSecurityClientsSet instance.
			/// </summary>
			public USysSecurityClientsSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				// Must match the generic item type.
				get { return typeof(USysSecurityClientsItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysSecurityClientsSet"></see> using an adapter.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <returns>The <see cref="USysSecurityClientsSet"></see></returns>
			public static USysSecurityClientsSet Fetch(IEntityAdapter adapter)
			{
				// Committed read by default.
				return Fetch(adapter, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityClientsSet"></see> using an adapter.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSecurityClientsSet"></see></returns>
			public static USysSecurityClientsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				// No clause is added, so the whole table is loaded, across every client number,
				// user type and user name.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return USysSecurityClientsSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityClientsSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSecurityClientsSet"></see></returns>
			public static USysSecurityClientsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Shared end point of every Fetch overload of the set.
				return adapter.Fetch<USysSecurityClientsSet>(parameters);
			}


			/// <summary>
			/// Gets the <see cref="USysSecurityClientsItem"/> matching the given key values within this set.
			/// </summary>
			/// <param name="clientNr">The <see cref="System.Int16"/></param>
			/// <param name="userType">The <see cref="System.Int16"/></param>
			/// <param name="userName">The <see cref="System.String"/></param>
			/// <returns>The found <see cref="USysSecurityClientsItem"/> or null.</returns>
			public USysSecurityClientsItem FindItem(System.Int16 clientNr, System.Int16 userType, System.String userName)
			{
				// Searches the loaded items only. All three key parts must match.
				PredicatePropertyCollection searchKey = new PredicatePropertyCollection();
				searchKey.AddEquals(USysSecurityClientsItem.ClientNrFieldID, clientNr);
				searchKey.AddEquals(USysSecurityClientsItem.UserTypeFieldID, userType);
				searchKey.AddEquals(USysSecurityClientsItem.UserNameFieldID, userName);

				// Null when no item matches or the match is of another type.
				return base.FindFirst(searchKey);
			}
		}
}
