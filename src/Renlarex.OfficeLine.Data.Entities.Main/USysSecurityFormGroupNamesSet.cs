using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
		/// <summary>
		///		Represents a set of <see cref="USysSecurityFormGroupNamesItem"></see> items. It initializes the set from the database.
		/// </summary>
		[Serializable]
		public class USysSecurityFormGroupNamesSet : EntitySet<USysSecurityFormGroupNamesItem>
		{


			/// <summary>
			///		Initializes a new USysSecurityFormGroupNamesSet instance.
			/// </summary>
			public USysSecurityFormGroupNamesSet()
			{
			}	

			/// The <see cref="System.Type"></see> of the <see cref="IEntityItem"></see> items.
			public override Type EntityType
			{
				// Must match the generic item type.
				get { return typeof(USysSecurityFormGroupNamesItem); }
			}	

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesSet"></see> using an adapter.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesSet"></see></returns>
			public static USysSecurityFormGroupNamesSet Fetch(IEntityAdapter adapter)
			{
				// Committed read by default.
				return Fetch(adapter, false);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesSet"></see> using an adapter.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			///<param name="uncommittedSnapshot">Specifies if the record will be searched for uncommitted transactions.</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesSet"></see></returns>
			public static USysSecurityFormGroupNamesSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
			{
				// No clause is added, so every group is loaded.
				QueryParameterList queryParameters = new QueryParameterList();
				queryParameters.UncommittedSnapshot = uncommittedSnapshot;
				return USysSecurityFormGroupNamesSet.Fetch(adapter, queryParameters);
			}

			/// <summary>
			/// Populates a <see cref="USysSecurityFormGroupNamesSet"></see> using an adapter and a specific <see cref="QueryParameterList"/>.
			/// </summary>
			/// <param name="adapter">The <see cref="IEntityAdapter"></see> that adapts the database call</param>
			/// <param name="parameters">A <see cref="QueryParameterList"/> controlling the part of the database to retrieve.</param>
			/// <returns>The <see cref="USysSecurityFormGroupNamesSet"></see></returns>
			public static USysSecurityFormGroupNamesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
			{
				// Shared end point of every Fetch overload of the set.
				return adapter.Fetch<USysSecurityFormGroupNamesSet>(parameters);
			}


			/// <summary>
			/// Gets the <see cref="USysSecurityFormGroupNamesItem"/> matching the given key value within this set.
			/// </summary>
			/// <param name="groupID">The <see cref="System.Int32"/></param>
			/// <returns>The found <see cref="USysSecurityFormGroupNamesItem"/> or null.</returns>
			public USysSecurityFormGroupNamesItem FindItem(System.Int32 groupID)
			{
				// Looks among the loaded items only. The result is null when nothing matches or
				// the type differs.
				return base.FindFirst(USysSecurityFormGroupNamesItem.GroupIDFieldID, groupID);
			}
		}
}
