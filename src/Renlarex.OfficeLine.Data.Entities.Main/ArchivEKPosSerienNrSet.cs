/*
 * Holds a list of ArchivEKPosSerienNrItem rows keyed by AenderungsNr, BelPosId, PlatzID,
 * Seriennummer and Mandant. Fetch either limits a query to one Mandant or takes parameters built
 * by the caller, and hands them to adapter.Fetch<ArchivEKPosSerienNrSet>. FindItem picks one
 * loaded row by its five key values without going back to the adapter.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ArchivEKPosSerienNrSet : EntitySet<ArchivEKPosSerienNrItem>
	{

		#region constructors
		public ArchivEKPosSerienNrSet()
		{
		}
		#endregion

        #region public members

        /// <summary>
        /// Names the contained entity type ArchivEKPosSerienNrItem rather than
        /// ArchivEKPosSerienNrSet.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(ArchivEKPosSerienNrItem); }
        }

        #endregion
        #region internal members
        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
       
        public static ArchivEKPosSerienNrSet Fetch(IEntityAdapter adapter, 
		                                                        short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot set to false.
			return Fetch(adapter, 
				mandant, 
				false);
		}
		
		public static ArchivEKPosSerienNrSet Fetch(IEntityAdapter adapter, 
		                                                        short mandant, 
		                                                        bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			// The flag is set on the parameter list before Fetch runs, because the adapter only
			// receives it through this object.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ArchivEKPosSerienNrSet Fetch(IEntityAdapter adapter, 
		                                                        QueryParameterList parameters)
		{
		
			// Passes the caller's clauses on unchanged and adds no Mandant clause of its own.
			return adapter.Fetch<ArchivEKPosSerienNrSet>(parameters);
		}
		public ArchivEKPosSerienNrItem FindItem(		                                                         int aenderungsNr, 
		                                                         int belPosId, 
		                                                         int platzID, 
		                                                         string seriennummer, 
		                                                         short mandant
		                                                        )
		{
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("AenderungsNr", aenderungsNr);
			// The key is spelled "BelPosId" with a lower-case d, matching
			// ArchivEKPosSerienNrItem.BelPosIdFieldID, unlike "BelPosID" in the other archive
			// sets.
			predicate.AddEquals("BelPosId", belPosId);
			predicate.AddEquals("PlatzID", platzID);
			// Seriennummer is part of the match, so rows with the same position and slot but
			// different serial numbers are told apart.
			predicate.AddEquals("Seriennummer", seriennummer);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		#endregion


	}
}
