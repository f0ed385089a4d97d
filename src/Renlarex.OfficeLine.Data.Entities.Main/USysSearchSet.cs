using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysSearchItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysSearchSet : EntitySet<USysSearchItem>
		{


			/// <summary>
			///		Initializes a new USysSearchSet instance.
			/// </summary>
			public USysSearchSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				// Must match the generic item type.
				get { return typeof(USysSearchItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysSearchSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			/// <returns>The <see cref="USysSearchSet"></see></returns>
			public static USysSearchSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
			{
				// Committed read by default.
				return Fetch(adapter, mandant, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSearchSet"></see> using an adapter and a specific mandant
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="mandant">The mandant of the items</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSearchSet"></see></returns>
			public static USysSearchSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
			{
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Filters on Mandant, which is nullable on the item. Searches with no mandant are
				// not matched by any mandant value passed here.
				queryParameters.AddClauseParameter(USysSearchItem.MandantFieldID, mandant);
				return USysSearchSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSearchSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSearchSet"></see></returns>
			public static USysSearchSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Shared end point of every Fetch overload of the set.
				return adapter.Fetch<USysSearchSet>(parameters);
			}

			/// <summary>
			/// Gets the <see cref="USysSearchItem"/> matching the given key value within this set.
			/// </summary>
			/// <param name="iD">The <see cref="System.Int32"/></param>
			/// <returns>The found <see cref="USysSearchItem"/> or null.</returns>
			public USysSearchItem FindItem(System.Int32 iD)
			{
				// Looks the ID up among loaded items only. The "as" cast gives null both when
				// nothing matches and when the type differs.
				return base.FindFirst(USysSearchItem.IDFieldID, iD);
			}
		}
}
