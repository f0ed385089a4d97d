/*
 * Loads and searches collections of WdhVertragItem rows. The static Fetch overloads build a
 * QueryParameterList filtered by Mandant, optionally also by Mustervertragsnummer, and pass it to
 * adapter.Fetch. FindItem searches a set that is already loaded, in memory.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class WdhVertragSet : EntitySet<WdhVertragItem>
	{
        public WdhVertragSet()
		{
		}
		
        public override Type EntityType
        {
            get { return ( typeof(WdhVertragItem) ); }
        }
        
		public static WdhVertragSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return(Fetch(adapter, mandant, false));
		}
				
		public static WdhVertragSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            // This literal must equal WdhVertragItem.MandantFieldID; it is written out here rather
            // than taken from that constant.
            queryParameters.AddClauseParameter("Mandant", mandant);            
            return(Fetch(adapter, queryParameters));
		}
		
		public static WdhVertragSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return(adapter.Fetch<WdhVertragSet>(parameters));
		}
        
        /// <summary>
        /// Searches only the items already loaded and sends no query; FindFirst gets one equality
        /// predicate per key field and returns the first match.
        /// </summary>
        public WdhVertragItem FindItem(int wdhVertragsNummer, short mandant)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("WdhVertragsNummer", wdhVertragsNummer);
            predicates.AddEquals("Mandant", mandant);
            return(FindFirst(predicates));
        }
        
		/// <summary>
		/// Takes three values after the adapter, which keeps it apart from the (adapter, mandant,
		/// uncommittedSnapshot) overload; no overload here defaults the flag.
		/// </summary>
		public static WdhVertragSet Fetch(IEntityAdapter adapter, int mustervertragsnummer, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            queryParameters.AddClauseParameter("Mustervertragsnummer", mustervertragsnummer);
            queryParameters.AddClauseParameter("Mandant", mandant);            
            return(Fetch(adapter, queryParameters));
		}
	}
}
