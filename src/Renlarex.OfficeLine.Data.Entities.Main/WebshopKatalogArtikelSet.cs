/*
 * Loads the links between catalogue and article for one company and finds one link among the rows
 * already loaded. Fetch filters on Mandant and calls adapter.Fetch. FindItem matches article
 * number, company, variant ID and the WSGuid string.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of catalogue article links for one company.
	/// </summary>
	[Serializable()]
	public class WebshopKatalogArtikelSet : EntitySet<WebshopKatalogArtikelItem>
	{
        public WebshopKatalogArtikelSet()
		{
		}
		
        public override Type EntityType
        {
            get { return ( typeof(WebshopKatalogArtikelItem) ); }
        }
        
		public static WebshopKatalogArtikelSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return(Fetch(adapter, mandant, false));
		}
				
		public static WebshopKatalogArtikelSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal must match WebshopKatalogArtikelItem.MandantFieldID.
            queryParameters.AddClauseParameter("Mandant", mandant);            
            return(Fetch(adapter, queryParameters));
		}
		
		public static WebshopKatalogArtikelSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return(adapter.Fetch<WebshopKatalogArtikelSet>(parameters));
		}
        
        /// <summary>
        /// Searches the loaded rows only; argument order follows the item's key order.
        /// </summary>
        public WebshopKatalogArtikelItem FindItem(string artikelnummer, short mandant, int auspraegungID, string wSGuid)
        {
            // Builds one equality predicate per key part. For example, FindItem("A100", 1, 0, g)
            // needs Artikelnummer "A100", Mandant 1, AuspraegungID 0 and a WSGuid equal to the
            // string g.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Artikelnummer", artikelnummer);
            predicates.AddEquals("Mandant", mandant);
            predicates.AddEquals("AuspraegungID", auspraegungID);
            // WSGuid is passed and compared as a string, so it has to be given in the same text
            // form in which it is stored.
            predicates.AddEquals("WSGuid", wSGuid);
            return(FindFirst(predicates));
        }
	}
}
