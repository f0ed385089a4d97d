/*
 * Holds a list of ArchivEKPosItem rows and loads it through an IEntityAdapter. Both Mandant
 * overloads end in the QueryParameterList overload, which calls adapter.Fetch<ArchivEKPosSet>.
 * FindItem then picks one loaded row by AenderungsNr, BelPosID and Mandant.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ArchivEKPosSet : EntitySet<ArchivEKPosItem>
	{

		#region constructors
		public ArchivEKPosSet()
		{
		}
		#endregion

        #region public members

        /// <summary>
        /// Returns the element type ArchivEKPosItem, not the type of the set.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(ArchivEKPosItem); }
        }

        #endregion
        #region internal members
        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
       
        public static ArchivEKPosSet Fetch(IEntityAdapter adapter, 
		                                            short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot set to false.
			return Fetch(adapter, 
				mandant, 
				false);
		}
		
		public static ArchivEKPosSet Fetch(IEntityAdapter adapter, 
		                                            short mandant, 
		                                            bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Restricts the fetch to rows whose Mandant column equals the given value.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ArchivEKPosSet Fetch(IEntityAdapter adapter, 
		                                            QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKPosSet>(parameters);
		}
		public ArchivEKPosItem FindItem(		                                             int aenderungsNr, 
		                                             int belPosID, 
		                                             short mandant
		                                            )
		{
			// Matches on three properties and has no PlatzID, unlike the Lager and SerienNr sets.
			// It only searches rows a Fetch has already loaded.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("AenderungsNr", aenderungsNr);
			predicate.AddEquals("BelPosID", belPosID);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		#endregion


	}
}
