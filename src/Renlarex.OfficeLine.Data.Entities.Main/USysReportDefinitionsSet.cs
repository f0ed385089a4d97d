using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysReportDefinitionsItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysReportDefinitionsSet : EntitySet<USysReportDefinitionsItem>
		{


			/// <summary>
			///		Initializes a new USysReportDefinitionsSet instance.
			/// </summary>
			public USysReportDefinitionsSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				// Must match the generic item type of the set.
				get { return typeof(USysReportDefinitionsItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			/// <returns>The <see cref="USysReportDefinitionsSet"></see></returns>
			public static USysReportDefinitionsSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				// Committed read by default.
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysReportDefinitionsSet"></see></returns>
			public static USysReportDefinitionsSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				// A new parameter list per call so no clause carries over.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Mandant is the only filter, so all definitions of the mandant are loaded,
				// including their Data bytes.
				queryParameters.AddClauseParameter(USysReportDefinitionsItem.MandantFieldID, mandant);
				return USysReportDefinitionsSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysReportDefinitionsSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysReportDefinitionsSet"></see></returns>
			public static USysReportDefinitionsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Shared end point of every Fetch overload of this set.
				return adapter.Fetch<USysReportDefinitionsSet>(parameters);
			}


			/// <summary>
			/// Gets the <see cref="USysReportDefinitionsItem"/> matching the given key values within this set.
			/// </summary>
			/// <param name="mandant">The <see cref="System.Int16"/></param>
			/// <param name="keyValue">The <see cref="System.String"/></param>
			/// <returns>The found <see cref="USysReportDefinitionsItem"/> or null.</returns>
			public USysReportDefinitionsItem FindItem(System.Int16 mandant, System.String keyValue)
			{
				// Searches the loaded items only, with no database access.
				PredicatePropertyCollection searchKey = new PredicatePropertyCollection();
				searchKey.AddEquals(USysReportDefinitionsItem.MandantFieldID, mandant);
				searchKey.AddEquals(USysReportDefinitionsItem.KeyValueFieldID, keyValue);

				// Null when nothing matches or the match is not of the expected type.
				return base.FindFirst(searchKey);
			}
		}
}
