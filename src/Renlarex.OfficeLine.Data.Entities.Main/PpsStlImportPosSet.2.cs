/*
 * Loads and searches collections of PpsStlImportPosItem rows. Each key-based static Fetch overload
 * packs its keys and the uncommittedSnapshot flag into a QueryParameterList and passes it to the
 * overload that calls the adapter. FindItem matches all three key fields through the inherited
 * FindFirst.
 */
using System;

using Renlarex.Core.ComponentModel;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
   [Serializable]
   public	class	PpsStlImportPosSet
      : EntitySet<PpsStlImportPosItem>
   {
      #region Construction
		public	PpsStlImportPosSet()
		{
		}
      #endregion

      #region EntityManager redirecting
			public override Type EntityType
			{
				get
				{
					return typeof(PpsStlImportPosItem);
				}
			}
      #endregion

      #region public StaticFetch methods

		public	static	PpsStlImportPosSet	Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, mandant, false);
		}

		public	static	PpsStlImportPosSet	Fetch(IEntityAdapter adapter,
		Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();

			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Mandant is the only filter here, so every row of that Mandant is requested.
			qpl.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, qpl);
		}

		public	static	PpsStlImportPosSet	Fetch(IEntityAdapter adapter,
				QueryParameterList parameters)
		{
			// Every Fetch overload ends here, and the adapter performs the actual fetch.
			return	adapter.Fetch<PpsStlImportPosSet>(parameters);
		}

	public	PpsStlImportPosItem FindItem(Int32 importTan , Int32 importPosTan , Int16 mandant )
	{
		PredicatePropertyCollection	findProperties = new PredicatePropertyCollection();

		// All three values are equality conditions, so an item matches only if ImportTan,
		// ImportPosTan and Mandant all agree.
		findProperties.AddEquals("ImportTan", importTan);
		findProperties.AddEquals("ImportPosTan", importPosTan);
		findProperties.AddEquals("Mandant", mandant);
		return FindFirst(findProperties);
	}

	public	static PpsStlImportPosSet Fetch(IEntityAdapter adapter, Int32 importTan , Int16 mandant )
	{
		return	Fetch(adapter, importTan, mandant, false);
	}

	public	static PpsStlImportPosSet Fetch(IEntityAdapter adapter
			, Int32 importTan , Int16 mandant 
			, bool uncommittedSnapshot)
	{
		QueryParameterList qpl = new QueryParameterList();
		qpl.UncommittedSnapshot = uncommittedSnapshot;
		// Filters on ImportTan and Mandant but not on ImportPosTan, so one call can return several
		// rows sharing that ImportTan.
		qpl.AddClauseParameter("ImportTan", importTan);
		qpl.AddClauseParameter("Mandant", mandant);
		return	Fetch(adapter, qpl);
	}
      #endregion
   }
}
