/*
 * Loads and searches collections of PpsSysStatusItem rows. The Mandant-based Fetch overloads build
 * a QueryParameterList and end in the overload that calls the adapter. FindItem looks up a single
 * entry through the inherited FindFirst.
 */
using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
   [Serializable]
   public	class	PpsSysStatusSet
      : EntitySet<PpsSysStatusItem>
   {
      #region Construction
		public	PpsSysStatusSet()
		{
		}
      #endregion

      #region EntityManager redirecting
			public override Type EntityType
			{
				get
				{
					return typeof(PpsSysStatusItem);
				}
			}
      #endregion

      #region public StaticFetch methods

		public	static	PpsSysStatusSet	Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public	static	PpsSysStatusSet	Fetch(IEntityAdapter adapter,
		Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Only Mandant is a clause parameter, so the set holds every Token and Property pair
			// of that Mandant.
			qpl.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, qpl);
		}

		public	static	PpsSysStatusSet	Fetch(IEntityAdapter adapter,
				QueryParameterList parameters)
		{
			// Both other Fetch overloads end here.
			return	adapter.Fetch<PpsSysStatusSet>(parameters);
		}

	public	PpsSysStatusItem FindItem(string token , string property , Int16 mandant )
	{
		PredicatePropertyCollection	findProperties = new PredicatePropertyCollection();

		// Token, Property and Mandant together form the match, and the same three values are the
		// keys that PpsSysStatusItem.Fetch uses.
		findProperties.AddEquals("Token", token);
		findProperties.AddEquals("Property", property);
		findProperties.AddEquals("Mandant", mandant);
		return FindFirst(findProperties);
	}
      #endregion
   }
}
