/*
 * Loads webshop master data for one company and finds one row among those already loaded. Fetch
 * puts Mandant into a QueryParameterList and passes it to adapter.Fetch. FindItem matches the
 * four-part key WSKey, WSKey2, Grundlagentyp and Mandant, and WSKey2 is a short while
 * Grundlagentyp is an int.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of shop master-data rows for one company.
	/// </summary>
	[Serializable()]
	public class WebshopGrundlagenSet : EntitySet<WebshopGrundlagenItem>
	{
        public WebshopGrundlagenSet()
		{
		}
		
        public override Type EntityType
        {
            get { return ( typeof(WebshopGrundlagenItem) ); }
        }
        
		public static WebshopGrundlagenSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return(Fetch(adapter, mandant, false));
		}
				
		public static WebshopGrundlagenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal must match WebshopGrundlagenItem.MandantFieldID.
            queryParameters.AddClauseParameter("Mandant", mandant);            
            return(Fetch(adapter, queryParameters));
		}
		
		public static WebshopGrundlagenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return(adapter.Fetch<WebshopGrundlagenSet>(parameters));
		}
        
        /// <summary>
        /// Looks only in the loaded rows and returns the first match.
        /// </summary>
        public WebshopGrundlagenItem FindItem(string wSKey, short wSKey2, int grundlagentyp, short mandant)
        {
            // Builds one equality predicate per key field. For example, FindItem("K1", 2, 5, 1)
            // looks for WSKey "K1", WSKey2 2, Grundlagentyp 5 and Mandant 1.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            // The names are literals with no constant behind them, so a renamed property on the
            // item would no longer be matched here.
            predicates.AddEquals("WSKey", wSKey);
            predicates.AddEquals("WSKey2", wSKey2);
            predicates.AddEquals("Grundlagentyp", grundlagentyp);
            predicates.AddEquals("Mandant", mandant);
            return(FindFirst(predicates));
        }
	}
}
