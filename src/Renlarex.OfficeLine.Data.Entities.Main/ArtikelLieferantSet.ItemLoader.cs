/*
 * Loads and searches ArtikelLieferantSet collections of ArtikelLieferantItem rows, which are
 * matched on four values: Lieferant, Artikelnummer, Mandant and AuspraegungID. Every Fetch variant
 * fills a QueryParameterList and ends in the parameter-list overload that calls adapter.Fetch. The
 * variants differ only in which fields become clauses. FindItem searches the items already loaded
 * rather than the database.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantSet process ArtikelLieferant table entries. 
	/// </summary>
	public partial class ArtikelLieferantSet
	{
		#region Fetch() where mandant is a filter
		
		public static ArtikelLieferantSet Fetch (IEntityAdapter adapter, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, mandant, false);
		}

		public static ArtikelLieferantSet Fetch (IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // The field name is a literal string rather than a constant, so it must be kept equal
		    // to the item's field key by hand.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelLieferantSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelLieferantSet>(parameters);
	    }
		
		#endregion Fetch
	    
	    #region FindItem()

		/// <summary>
		/// Valid only after Fetch()
		/// </summary>	
		public ArtikelLieferantItem FindItem(string lieferant, string artikelnummer, short mandant, int auspraegungID)
		{
			// Four equality predicates, with no quantity field, go to the inherited FindFirst. A
			// set loaded by FetchByKontokorrent for one Lieferant can only return items of that
			// Lieferant.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals("Lieferant", lieferant);
			p.AddEquals("Artikelnummer", artikelnummer);
			p.AddEquals("Mandant", mandant);
			p.AddEquals("AuspraegungID", auspraegungID);
			return FindFirst(p);
		}

		#endregion FindItem
	    
	    #region Fetch() with parent field and foreign key field
	    
		/// <summary>
		/// Leaves out Lieferant, so the result holds the rows of every Lieferant for the given
		/// Artikelnummer, Mandant and AuspraegungID.
		/// </summary>
		public static ArtikelLieferantSet FetchByArtikelVarianten (IEntityAdapter adapter, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter("Artikelnummer", artikelnummer);
		    parameters.AddClauseParameter("Mandant", mandant);
		    parameters.AddClauseParameter("AuspraegungID", auspraegungID);
		    return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Leaves out Artikelnummer and AuspraegungID, so the result holds all of one Lieferant's
		/// rows within the Mandant.
		/// </summary>
		public static ArtikelLieferantSet FetchByKontokorrent (IEntityAdapter adapter, string lieferant, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter("Lieferant", lieferant);
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
	    
	    #endregion
		
	}  // class ArtikelLieferantSet	
}
