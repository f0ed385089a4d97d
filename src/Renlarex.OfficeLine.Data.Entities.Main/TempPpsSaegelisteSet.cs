using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The entity set class representing a collection of <see cref="TempPpsSaegelisteItem"/> instances.</summary>
	[Serializable]
	public class TempPpsSaegelisteSet : EntitySet<TempPpsSaegelisteItem>
	{
		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsSaegelisteSet()
		{
		}
		#endregion
		#region Public static methods

		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			// Reports the item type, not the set type, so the adapter knows which table the set
			// holds.
			get { return typeof(TempPpsSaegelisteItem); }
		}

		public static TempPpsSaegelisteSet Fetch(IEntityAdapter adapter)
		{
			// Loads every row of the table without filtering.
			return Fetch(adapter, false);
		}

		public static TempPpsSaegelisteSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			// No clauses are added, so the query returns the whole table.
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance of the <see cref="TempPpsSaegelisteSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsSaegelisteSet"/> class.</returns>
		public static TempPpsSaegelisteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsSaegelisteSet>(parameters);
		}
		#endregion

		#region TempPpsSaegelisteSet methods

		/// <summary>Searches for an item with the specified key values.</summary>
		/// <param name="connId">The data value for TempPpsSaegelisteItem.ConnId</param>
		/// <param name="belPosIdMA">The data value for TempPpsSaegelisteItem.BelPosIdMA</param>
		/// <param name="belPosIdAG">The data value for TempPpsSaegelisteItem.BelPosIdAG</param>
		/// <returns>The <see cref="TempPpsSaegelisteItem"/> instance with the specified key values, if found, otherwise <b>null</b>.</returns>
		public TempPpsSaegelisteItem FindItem(int connId, int belPosIdMA, int belPosIdAG)
		{
			// Searches only the items already loaded in this set; the database is not queried
			// again.
			PredicatePropertyCollection predicateProperites = new PredicatePropertyCollection();
			predicateProperites.AddEquals("ConnId", connId);
			predicateProperites.AddEquals("BelPosIdMA", belPosIdMA);
			predicateProperites.AddEquals("BelPosIdAG", belPosIdAG);
			// Because the three fields form the key, at most one item can match; null means no
			// match.
			return FindFirst(predicateProperites);
		}
		#endregion

	}
}
