using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The entity set class representing a collection of <see cref="TempPpsStlImportFaAbgleichPosItem"/> instances.</summary>
	[Serializable]
	public class TempPpsStlImportFaAbgleichPosSet : EntitySet<TempPpsStlImportFaAbgleichPosItem>
	{
		#region Construction
		/// <summary>
		/// Initializes a new unbound instance.
		/// </summary>
		public TempPpsStlImportFaAbgleichPosSet()
		{
		}
		#endregion
		#region Public static methods

		/// <summary>Gets the entity type.</summary>
		public override Type EntityType
		{
			// Reports the item type so the adapter can map the set's rows.
			get { return typeof(TempPpsStlImportFaAbgleichPosItem); }
		}

		public static TempPpsStlImportFaAbgleichPosSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static TempPpsStlImportFaAbgleichPosSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filters by Mandant only, so every matching row of that Mandant is returned.
			queryParameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, queryParameters);
		}
		

		/// <summary>
		/// Instantiates a bound instance of the <see cref="TempPpsStlImportFaAbgleichPosSet"/> class.
		/// </summary>
		/// <param name="adapter">The entity adapter to retrieve the data from.</param>
		/// <param name="parameters">The parameters of the fetch query.</param>
		/// <returns>A new instance of the <see cref="TempPpsStlImportFaAbgleichPosSet"/> class.</returns>
		public static TempPpsStlImportFaAbgleichPosSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPpsStlImportFaAbgleichPosSet>(parameters);
		}
		#endregion

		#region TempPpsStlImportFaAbgleichPosSet methods

		/// <summary>Searches for an item with the specified key values.</summary>
		/// <param name="iD">The data value for TempPpsStlImportFaAbgleichPosItem.ID</param>
		/// <param name="connId">The data value for TempPpsStlImportFaAbgleichPosItem.ConnId</param>
		/// <param name="iDPos">The data value for TempPpsStlImportFaAbgleichPosItem.IDPos</param>
		/// <returns>The <see cref="TempPpsStlImportFaAbgleichPosItem"/> instance with the specified key values, if found, otherwise <b>null</b>.</returns>
		public TempPpsStlImportFaAbgleichPosItem FindItem(int iD, int connId, int iDPos)
		{
			// Searches only the items already loaded in this set; the database is not queried
			// again.
			PredicatePropertyCollection predicateProperites = new PredicatePropertyCollection();
			predicateProperites.AddEquals("ID", iD);
			predicateProperites.AddEquals("ConnId", connId);
			predicateProperites.AddEquals("IDPos", iDPos);
			// Returns the first matching item or null; the three fields form the key, so at most
			// one can match.
			return FindFirst(predicateProperites);
		}
		#endregion

	}
}
