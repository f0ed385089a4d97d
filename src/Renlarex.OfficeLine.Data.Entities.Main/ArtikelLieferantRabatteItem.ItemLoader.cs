/*
 * Static entry points for one ArtikelLieferantRabatteItem, keyed by Lieferant, Artikelnummer,
 * Mandant, AuspraegungID and AbMenge. Create builds an item bound to an adapter without touching
 * the database. The Fetch overloads pack the keys into a QueryParameterList and end in a single
 * adapter.Fetch call. Delete builds a key-only item and reports whether the adapter's TryDelete
 * succeeded. Query changes for every keyed lookup belong in the parameter-list overload.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelLieferantRabatteItem process ArtikelLieferantRabatteItem table entries. 
	/// </summary>
	public partial class ArtikelLieferantRabatteItem
	{
		public static ArtikelLieferantRabatteItem Create(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
		    // The constructor sets the five keys first, then the initializer binds the adapter; no
		    // fetch or save follows.
		    return new ArtikelLieferantRabatteItem(lieferant, artikelnummer, mandant, auspraegungID, abMenge) {Adapter = adapter};
		}
		
		public static ArtikelLieferantRabatteItem Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, lieferant, artikelnummer, mandant, auspraegungID, abMenge, false);
		}

		public static ArtikelLieferantRabatteItem Fetch (IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // Each key becomes an equality clause named by the item's FieldID constant, which
		    // keeps the clause names equal to the property field keys.
		    parameters.AddClauseParameter(LieferantFieldID, lieferant);
		    parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
		    parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
		    parameters.AddClauseParameter(AbMengeFieldID, abMenge);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelLieferantRabatteItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelLieferantRabatteItem>(parameters);
	    }
	    
		/// <summary>
		/// Return true, if delete was successfull.
		/// </summary>	
		public static bool Delete(IEntityAdapter adapter, string lieferant, string artikelnummer, short mandant, int auspraegungID, decimal abMenge)
		{
			ArtikelLieferantRabatteItem item = new ArtikelLieferantRabatteItem(lieferant, artikelnummer, mandant, auspraegungID, abMenge);
			// Only the key fields are set on this item, with no Rabattsatz, Timestamp or Adapter;
			// the caller gets just the IsSucceeded flag of the TryDelete result.
			return adapter.TryDelete(item).IsSucceeded;
		}		
	}   // class ArtikelLieferantRabatteItem	
}
