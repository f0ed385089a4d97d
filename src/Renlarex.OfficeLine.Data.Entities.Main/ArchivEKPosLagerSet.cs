/*
 * Holds a list of ArchivEKPosLagerItem rows and loads it through an IEntityAdapter. The
 * Mandant-only Fetch overloads build a QueryParameterList and pass it to the parameter-list
 * overload, which calls adapter.Fetch<ArchivEKPosLagerSet>. FindItem then searches the rows
 * already loaded, using the same four key values that the item's own Fetch and Delete use.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ArchivEKPosLagerSet : EntitySet<ArchivEKPosLagerItem>
	{

		#region constructors
		public ArchivEKPosLagerSet()
		{
		}
		#endregion

        #region public members

        /// <summary>
        /// Returns the element type ArchivEKPosLagerItem, not the type of the set.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(ArchivEKPosLagerItem); }
        }

        #endregion
        #region internal members
        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
       
        public static ArchivEKPosLagerSet Fetch(IEntityAdapter adapter, 
		                                                 short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot set to false.
			return Fetch(adapter, 
				mandant, 
				false);
		}
		
		public static ArchivEKPosLagerSet Fetch(IEntityAdapter adapter, 
		                                                 short mandant, 
		                                                 bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal matches ArchivEKPosLagerItem.MandantFieldID, but renaming that constant
			// would not change this clause.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ArchivEKPosLagerSet Fetch(IEntityAdapter adapter, 
		                                                 QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKPosLagerSet>(parameters);
		}
		public ArchivEKPosLagerItem FindItem(		                                                  int aenderungsNr, 
		                                                  int belPosID, 
		                                                  int platzID, 
		                                                  short mandant
		                                                 )
		{
			// FindItem sends no query to the adapter: FindFirst checks all four equalities against
			// rows already in this set, so a row that no Fetch brought in is never found.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("AenderungsNr", aenderungsNr);
			predicate.AddEquals("BelPosID", belPosID);
			predicate.AddEquals("PlatzID", platzID);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		#endregion


	}
}
