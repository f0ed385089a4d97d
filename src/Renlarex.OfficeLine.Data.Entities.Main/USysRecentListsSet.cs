using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysRecentListsItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysRecentListsSet : EntitySet<USysRecentListsItem>
		{


			/// <summary>
			///		Initializes a new USysRecentListsSet instance.
			/// </summary>
			public USysRecentListsSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				// Must match the generic argument of EntitySet so the base creates items of the
				// right type.
				get { return typeof(USysRecentListsItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysRecentListsSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			/// <returns>The <see cref="USysRecentListsSet"></see></returns>
			public static USysRecentListsSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				// Committed read by default. Use the three-argument overload to include
				// uncommitted rows.
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Populates a <see cref="USysRecentListsSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysRecentListsSet"></see></returns>
			public static USysRecentListsSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				// A new list per call keeps the snapshot flag and the mandant clause from leaking
				// into other queries.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Filters by mandant alone. The loaded set covers all users, apps, tokens,
				// resources and names of that mandant.
				queryParameters.AddClauseParameter(USysRecentListsItem.MandantFieldID, mandant);
				return USysRecentListsSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysRecentListsSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysRecentListsSet"></see></returns>
			public static USysRecentListsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// All Fetch overloads of the set end here, so extra filters must already be in the
				// parameters passed in.
				return adapter.Fetch<USysRecentListsSet>(parameters);
			}


			/// <summary>
			/// Gets the <see cref="USysRecentListsItem"/> matching the given key values within this set.
			/// </summary>
			/// <param name="mandant">The <see cref="System.Int16"/></param>
			/// <param name="userName">The <see cref="System.String"/></param>
			/// <param name="app">The <see cref="System.String"/></param>
			/// <param name="token">The <see cref="System.String"/></param>
			/// <param name="resource">The <see cref="System.String"/></param>
			/// <param name="name">The <see cref="System.String"/></param>
			/// <returns>The found <see cref="USysRecentListsItem"/> or null.</returns>
			public USysRecentListsItem FindItem(System.Int16 mandant, System.String userName, System.String app, System.String token, System.String resource, System.String name)
			{
				// Searches only items already in memory. It finds nothing if the set was fetched
				// for another mandant.
				PredicatePropertyCollection searchKey = new PredicatePropertyCollection();
				searchKey.AddEquals(USysRecentListsItem.MandantFieldID, mandant);
				searchKey.AddEquals(USysRecentListsItem.UserNameFieldID, userName);
				searchKey.AddEquals(USysRecentListsItem.AppFieldID, app);
				searchKey.AddEquals(USysRecentListsItem.TokenFieldID, token);
				searchKey.AddEquals(USysRecentListsItem.ResourceFieldID, resource);
				searchKey.AddEquals(USysRecentListsItem.NameFieldID, name);

				// The result is null when no item matches all six values, and also when the match
				// is not a USysRecentListsItem.
				return base.FindFirst(searchKey);
			}
		}
}
