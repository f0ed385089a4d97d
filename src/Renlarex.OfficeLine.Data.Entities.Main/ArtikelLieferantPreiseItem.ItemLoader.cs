/*
 * Static entry points for one ArtikelLieferantPreiseItem, identified by five key values:
 * Lieferant, Artikelnummer, Mandant, AuspraegungID and AbMenge. Create builds an item bound to an
 * adapter. The Fetch overloads turn the keys into a QueryParameterList and pass it to the adapter.
 * Delete sends an item holding only the keys to the adapter's TryDelete. Every keyed Fetch ends in
 * the parameter-list overload, so a change to how the query runs belongs there.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantPreiseItem process ArtikelLieferantPreiseItem table entries. 
	/// </summary>
	public partial class ArtikelLieferantPreiseItem
	{
		public static ArtikelLieferantPreiseItem Create(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
		    // Adapter is assigned by the object initializer after the constructor has set the five
		    // key fields; nothing is fetched or saved here.
		    return new ArtikelLieferantPreiseItem(lieferant, artikelnummer, mandant, auspraegungID, abMenge) {Adapter = adapter};
		}
		
		public static ArtikelLieferantPreiseItem Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, lieferant, artikelnummer, mandant, auspraegungID, abMenge, false);
		}

		public static ArtikelLieferantPreiseItem Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // One equality clause per key field. The clauses are named by the item's FieldID
		    // constants, so the query uses the same keys as the properties.
		    parameters.AddClauseParameter(LieferantFieldID, lieferant);
		    parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
		    parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
		    parameters.AddClauseParameter(AbMengeFieldID, abMenge);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelLieferantPreiseItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelLieferantPreiseItem>(parameters);
	    }
	    
		/// <summary>
		/// Return true, if delete was successfull.
		/// </summary>	
		public static bool Delete(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
			ArtikelLieferantPreiseItem item = new ArtikelLieferantPreiseItem(lieferant, artikelnummer, mandant, auspraegungID, abMenge);
			// The item carries only the key fields, with no Einzelpreis, Timestamp or Adapter, and
			// the TryDelete result is reduced to its IsSucceeded flag.
			return adapter.TryDelete(item).IsSucceeded;
		}		
	}   // class ArtikelLieferantPreiseItem	
}
