/*
 * Loads ArtikelLieferantPreiseSet collections from the adapter and searches a loaded set in
 * memory. The Mandant overloads, and the overload that adds Lieferant, Artikelnummer and
 * AuspraegungID, each build a QueryParameterList and feed it to the parameter-list Fetch, which
 * calls adapter.Fetch for the set type. FindItem sends no query; it matches the five key values
 * only against items already held in the set.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantPreiseSet process ArtikelLieferantPreise table entries. 
	/// </summary>
	public partial class ArtikelLieferantPreiseSet
	{
		public static ArtikelLieferantPreiseSet Fetch (IEntityAdapter adapter, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, mandant, false);
		}

		public static ArtikelLieferantPreiseSet Fetch (IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // The field name is a string literal equal to the item's MandantFieldID and must stay
		    // in step with it.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelLieferantPreiseSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelLieferantPreiseSet>(parameters);
	    }
	    
	    #region FindItem()

		/// <summary>
		/// Valid only after Fetch()
		/// </summary>	
		public ArtikelLieferantPreiseItem FindItem(string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
			// The five equality predicates go to the inherited FindFirst together. For example,
			// after Fetch(adapter, 1), a call with mandant 2 finds nothing, because only Mandant 1
			// rows were loaded.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals("Lieferant", lieferant);
			p.AddEquals("Artikelnummer", artikelnummer);
			p.AddEquals("Mandant", mandant);
			p.AddEquals("AuspraegungID", auspraegungID);
			p.AddEquals("AbMenge", abMenge);
			return FindFirst(p);
		}

		#endregion FindItem
	    
	    #region Fetch() with parent field and foreign key field
	    
		/// <summary>
		/// Uses four of the five key values and leaves out AbMenge, so the result holds that
		/// Lieferant's rows for the Artikelnummer and AuspraegungID across all AbMenge values; this
		/// overload has no default for uncommittedSnapshot.
		/// </summary>
		public static ArtikelLieferantPreiseSet Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter("Lieferant", lieferant);
		    parameters.AddClauseParameter("Artikelnummer", artikelnummer);
		    parameters.AddClauseParameter("Mandant", mandant);
		    parameters.AddClauseParameter("AuspraegungID", auspraegungID);
		    return Fetch(adapter, parameters);
		}
	    
	    #endregion
		
	}  // class ArtikelLieferantPreiseSet	
}
