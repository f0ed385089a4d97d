/*
 * Loads ArtikelLieferantRabatteSet collections through the adapter and looks up single items
 * inside a loaded set. The Mandant overloads and the four-field overload each fill a
 * QueryParameterList and end in the parameter-list Fetch, which calls adapter.Fetch for the set
 * type. FindItem does no database work; it compares the five key values with the items already in
 * the set.
 */
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantRabatteSet process ArtikelLieferantRabatte table entries. 
	/// </summary>
	public partial class ArtikelLieferantRabatteSet
	{
		public static ArtikelLieferantRabatteSet Fetch (IEntityAdapter adapter, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, mandant, false);
		}

		public static ArtikelLieferantRabatteSet Fetch (IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // A string literal equal to the item's MandantFieldID; the two must stay identical for
		    // the clause to name the right field.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelLieferantRabatteSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelLieferantRabatteSet>(parameters);
	    }
	    
	    #region FindItem()

		/// <summary>
		/// Valid only after Fetch()
		/// </summary>	
		public ArtikelLieferantRabatteItem FindItem(string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
			// All five predicates must match together in the inherited FindFirst. For example, if
			// only AbMenge 10 rows were loaded, a search for AbMenge 5 finds nothing, even when
			// that row exists in the table.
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
		/// AbMenge is left out, so this returns every AbMenge row for the given Lieferant,
		/// Artikelnummer, Mandant and AuspraegungID; uncommittedSnapshot has no default here.
		/// </summary>
		public static ArtikelLieferantRabatteSet Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, bool uncommittedSnapshot)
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
		
	}  // class ArtikelLieferantRabatteSet	
}
