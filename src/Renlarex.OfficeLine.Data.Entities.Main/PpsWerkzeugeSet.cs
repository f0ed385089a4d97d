/*
 * Loads and searches collections of PpsWerkzeugeItem rows. The Fetch overloads narrow the query by
 * Mandant, or by any caller-built QueryParameterList, and the adapter performs the fetch. FindItem
 * picks one entry through the inherited FindFirst.
 */
using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
   [Serializable]
   public	class	PpsWerkzeugeSet
      : EntitySet<PpsWerkzeugeItem>
   {
      #region Construction
		public	PpsWerkzeugeSet()
		{
		}
      #endregion

      #region EntityManager redirecting
			public override Type EntityType
			{
				get
				{
					return typeof(PpsWerkzeugeItem);
				}
			}
      #endregion

      #region public StaticFetch methods

		public	static	PpsWerkzeugeSet	Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public	static	PpsWerkzeugeSet	Fetch(IEntityAdapter adapter,
		Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant is filtered, so every Werkzeugnummer of that Mandant is requested.
			qpl.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, qpl);
		}

		public	static	PpsWerkzeugeSet	Fetch(IEntityAdapter adapter,
				QueryParameterList parameters)
		{
			// Both other Fetch overloads end here.
			return	adapter.Fetch<PpsWerkzeugeSet>(parameters);
		}

	public	PpsWerkzeugeItem FindItem(string werkzeugnummer , Int16 mandant )
	{
		PredicatePropertyCollection	findProperties = new PredicatePropertyCollection();

		// Both Werkzeugnummer and Mandant must be equal, matching the two keys of the
		// PpsWerkzeugeItem constructor.
		findProperties.AddEquals("Werkzeugnummer", werkzeugnummer);
		findProperties.AddEquals("Mandant", mandant);
		return FindFirst(findProperties);
	}
      #endregion
   }
}
