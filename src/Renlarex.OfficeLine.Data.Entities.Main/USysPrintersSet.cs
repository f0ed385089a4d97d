using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysPrintersItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysPrintersSet : EntitySet<USysPrintersItem>
		{


			/// <summary>
			///		Initializes a new USysPrintersSet instance.
			/// </summary>
			public USysPrintersSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				get { return typeof(USysPrintersItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysPrintersSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			/// <returns>The <see cref="USysPrintersSet"></see></returns>
			public static USysPrintersSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				// Defaults to a committed read. Callers who need rows from open transactions must
				// pass true to the overload below.
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Populates a <see cref="USysPrintersSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysPrintersSet"></see></returns>
			public static USysPrintersSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				// A fresh parameter list per call, so the snapshot flag and the mandant clause
				// never carry over between fetches.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only the mandant is filtered here. The set holds every printer row of that
				// mandant, for all reports, users and computers.
				queryParameters.AddClauseParameter(USysPrintersItem.MandantFieldID, mandant);
				return USysPrintersSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysPrintersSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysPrintersSet"></see></returns>
			public static USysPrintersSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Every Fetch overload of this set ends here. Any extra clause or option must
				// already be in the parameters passed in.
				return adapter.Fetch<USysPrintersSet>(parameters);
			}


			/// <summary>
			/// Gets the <see cref="USysPrintersItem"/> matching the given key values within this set.
			/// </summary>
			/// <param name="bericht">The <see cref="System.String"/></param>
			/// <param name="mandant">The <see cref="System.Int16"/></param>
			/// <param name="userName">The <see cref="System.String"/></param>
			/// <param name="computerName">The <see cref="System.String"/></param>
			/// <returns>The found <see cref="USysPrintersItem"/> or null.</returns>
			public USysPrintersItem FindItem(System.String bericht, System.Int16 mandant, System.String userName, System.String computerName)
			{
				// Searches only the items already loaded into this set, with no database call. All
				// four key parts must match.
				PredicatePropertyCollection searchKey = new PredicatePropertyCollection();
				searchKey.AddEquals(USysPrintersItem.BerichtFieldID, bericht);
				searchKey.AddEquals(USysPrintersItem.MandantFieldID, mandant);
				searchKey.AddEquals(USysPrintersItem.UserNameFieldID, userName);
				searchKey.AddEquals(USysPrintersItem.ComputerNameFieldID, computerName);

				// The "as" cast yields null both when no item matches and when the found item is
				// of another type. Callers must check for null.
				return base.FindFirst(searchKey);
			}
		}
}
