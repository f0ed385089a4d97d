/*
 * Holds a list of ArchivEKSteuernItem rows and loads it through an IEntityAdapter. The Mandant
 * overloads build a QueryParameterList and pass it to the parameter-list overload, which calls
 * adapter.Fetch<ArchivEKSteuernSet>. FindItem searches the loaded rows by AenderungsNr, BelID,
 * Mandant and Steuercode.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ArchivEKSteuernSet : EntitySet<ArchivEKSteuernItem>
	{

		#region constructors
		public ArchivEKSteuernSet()
		{
		}
		#endregion

        #region public members

        public override Type EntityType
        {
            // Returns the element type ArchivEKSteuernItem, not the type of the set.
            get { return typeof(ArchivEKSteuernItem); }
        }

        #endregion
        #region internal members
        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
       
        public static ArchivEKSteuernSet Fetch(IEntityAdapter adapter, 
		                                                    short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot set to false.
			return Fetch(adapter, 
				mandant, 
				false);
		}
		
		public static ArchivEKSteuernSet Fetch(IEntityAdapter adapter, 
		                                                    short mandant, 
		                                                    bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal matches ArchivEKSteuernItem.MandantFieldID, but renaming that constant
			// would not change this clause.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ArchivEKSteuernSet Fetch(IEntityAdapter adapter, 
		                                                    QueryParameterList parameters)
		{
		
			// Passes the caller's clauses on unchanged and adds no Mandant clause of its own.
			return adapter.Fetch<ArchivEKSteuernSet>(parameters);
		}
		public ArchivEKSteuernItem FindItem(		                                             int aenderungsNr, 
		                                             int belID, 
		                                             short mandant, 
		                                             short steuercode
		                                            )
		{
			// Both mandant and steuercode are short, so a value held in an int must be cast before
			// it is passed in. The predicate is checked by FindFirst against rows already in this
			// set.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("AenderungsNr", aenderungsNr);
			predicate.AddEquals("BelID", belID);
			predicate.AddEquals("Mandant", mandant);
			predicate.AddEquals("Steuercode", steuercode);
			return FindFirst(predicate);
		}
		#endregion


	}
}
