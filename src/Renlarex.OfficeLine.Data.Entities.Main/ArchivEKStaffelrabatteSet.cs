/*
 * Holds a list of ArchivEKStaffelrabatteItem rows and loads it through an IEntityAdapter. The two
 * Mandant overloads build a QueryParameterList with the snapshot flag and a Mandant clause, and
 * the parameter-list overload passes it to adapter.Fetch<ArchivEKStaffelrabatteSet>. FindItem
 * looks up one loaded row by AenderungsNr, BelID, RabattID and Mandant.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class ArchivEKStaffelrabatteSet : EntitySet<ArchivEKStaffelrabatteItem>
	{

		#region constructors
		public ArchivEKStaffelrabatteSet()
		{
		}
		#endregion

        #region public members

        public override Type EntityType
        {
            // Returns the element type ArchivEKStaffelrabatteItem, not the type of the set.
            get { return typeof(ArchivEKStaffelrabatteItem); }
        }

        #endregion
        #region internal members
        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
       
        public static ArchivEKStaffelrabatteSet Fetch(IEntityAdapter adapter, 
		                                                           short mandant)
		{
			// Same as the three-argument overload with uncommittedSnapshot set to false.
			return Fetch(adapter, 
				mandant, 
				false);
		}
		
		public static ArchivEKStaffelrabatteSet Fetch(IEntityAdapter adapter, 
		                                                           short mandant, 
		                                                           bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal matches ArchivEKStaffelrabatteItem.MandantFieldID, but renaming that
			// constant would not change this clause.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static ArchivEKStaffelrabatteSet Fetch(IEntityAdapter adapter, 
		                                                           QueryParameterList parameters)
		{
		
			// The caller's parameters reach the adapter as they are, so any extra clauses added to
			// them also restrict the result.
			return adapter.Fetch<ArchivEKStaffelrabatteSet>(parameters);
		}
		public ArchivEKStaffelrabatteItem FindItem(		                                                            int aenderungsNr, 
		                                                            int belID, 
		                                                            int rabattID, 
		                                                            short mandant
		                                                           )
		{
			// The key here is BelID and RabattID, not BelPosID, which is the same key
			// ArchivEKStaffelrabatteItem's Fetch and Delete use. Only rows already loaded are
			// searched.
			var predicate = new PredicatePropertyCollection();
			predicate.AddEquals("AenderungsNr", aenderungsNr);
			predicate.AddEquals("BelID", belID);
			predicate.AddEquals("RabattID", rabattID);
			predicate.AddEquals("Mandant", mandant);
			return FindFirst(predicate);
		}
		#endregion


	}
}
