using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The entity set class representing a collection of <see cref="TempPpsStlImportFaAbgleichItem"/> instances.</summary>
	[Serializable]
	public class TempPpsStlImportFaAbgleichSet : EntitySet<TempPpsStlImportFaAbgleichItem>
	{
		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsStlImportFaAbgleichSet()
		{
		}
		#endregion
		#region Public static methods

		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			// Reports the item type so the adapter can map the set's rows.
			get { return typeof(TempPpsStlImportFaAbgleichItem); }
		}

		public static TempPpsStlImportFaAbgleichSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static TempPpsStlImportFaAbgleichSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so every row of that Mandant is loaded.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance of the <see cref="TempPpsStlImportFaAbgleichSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichSet"/> class.</returns>
		public static TempPpsStlImportFaAbgleichSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsStlImportFaAbgleichSet>(parameters);
		}
		#endregion

		#region TempPpsStlImportFaAbgleichSet methods

		/// <summary>Searches for an item with the specified key values.</summary>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichItem.ConnId</param>
		/// <returns>The <see cref="TempPpsStlImportFaAbgleichItem"/> instance with the specified key values, if found, otherwise <b>null</b>.</returns>
		public TempPpsStlImportFaAbgleichItem FindItem(int iD, int connId)
		{
			// Matches on both key parts against the items already loaded, not against the
			// database.
			PredicatePropertyCollection predicateProperites = new PredicatePropertyCollection();
			predicateProperites.AddEquals("ID", iD);
			predicateProperites.AddEquals("ConnId", connId);
			// Returns null when no loaded item has this key.
			return FindFirst(predicateProperites);
		}
		#endregion

	}
}
