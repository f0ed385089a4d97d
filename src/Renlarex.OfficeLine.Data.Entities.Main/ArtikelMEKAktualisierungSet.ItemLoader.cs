/*
 * Loads ArtikelMEKAktualisierungSet collections filtered by Mandant and finds single items within
 * a loaded set. Both Mandant overloads build a QueryParameterList and end in the parameter-list
 * Fetch that calls adapter.Fetch. FindItem matches the four key values against the items already
 * held, so it only sees rows the earlier Fetch returned.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelMEKAktualisierungSet process ArtikelMEKAktualisierung table entries. 
	/// </summary>
	public partial class ArtikelMEKAktualisierungSet
	{
		public static ArtikelMEKAktualisierungSet Fetch (IEntityAdapter adapter, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, mandant, false);
		}

		public static ArtikelMEKAktualisierungSet Fetch (IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // The literal must equal the item's MandantFieldID.
		    parameters.AddClauseParameter("Mandant", mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelMEKAktualisierungSet Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelMEKAktualisierungSet>(parameters);
	    }
	    
	    #region FindItem()

		/// <summary>
		/// Valid only after Fetch()
		/// </summary>	
		public ArtikelMEKAktualisierungItem FindItem(string artikelnummer, int auspraegungID, System.DateTime datum, short mandant)
		{
			// The four predicates go to the inherited FindFirst. Datum is compared with equality
			// as a DateTime, so the value passed must equal the loaded one exactly.
			PredicatePropertyCollection p = new PredicatePropertyCollection();
			p.AddEquals("Artikelnummer", artikelnummer);
			p.AddEquals("AuspraegungID", auspraegungID);
			p.AddEquals("Datum", datum);
			p.AddEquals("Mandant", mandant);
			return FindFirst(p);
		}

		#endregion FindItem
		
	}  // class ArtikelMEKAktualisierungSet	
}
