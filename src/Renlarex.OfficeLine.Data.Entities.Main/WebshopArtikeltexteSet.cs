/*
 * Loads webshop article texts for one company and finds one text among the rows already loaded.
 * The Fetch overloads put Mandant into a QueryParameterList and hand it to adapter.Fetch. FindItem
 * matches on the four-part key of article number, variant ID, language and company.
 */
using System;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Collection of article-text rows for one company.
	/// </summary>
	[Serializable()]
	public class WebshopArtikeltexteSet : EntitySet<WebshopArtikeltexteItem>
	{
        public WebshopArtikeltexteSet()
		{
		}
		
        public override Type EntityType
        {
            get { return ( typeof(WebshopArtikeltexteItem) ); }
        }
        
		public static WebshopArtikeltexteSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return(Fetch(adapter, mandant, false));
		}
				
		public static WebshopArtikeltexteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList queryParameters = new QueryParameterList();
            queryParameters.UncommittedSnapshot = uncommittedSnapshot;
            // Must match WebshopArtikeltexteItem.MandantFieldID.
            queryParameters.AddClauseParameter("Mandant", mandant);            
            return(Fetch(adapter, queryParameters));
		}
		
		public static WebshopArtikeltexteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return(adapter.Fetch<WebshopArtikeltexteSet>(parameters));
		}
        
        /// <summary>
        /// Searches only loaded rows; Sprache is compared by value, so the caller must use the same
        /// language code that was stored.
        /// </summary>
        public WebshopArtikeltexteItem FindItem(string artikelnummer, int auspraegungID, string sprache, short mandant)
        {
            // Builds one equality predicate per key field. For example, FindItem("A100", 0, "DE",
            // 1) needs a row whose Artikelnummer is "A100", AuspraegungID is 0, Sprache is "DE"
            // and Mandant is 1.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            // These property names are string literals, not field-ID constants, so they must be
            // kept equal to the item's property names by hand.
            predicates.AddEquals("Artikelnummer", artikelnummer);
            predicates.AddEquals("AuspraegungID", auspraegungID);
            predicates.AddEquals("Sprache", sprache);
            predicates.AddEquals("Mandant", mandant);
            return(FindFirst(predicates));
        }
	}
}
