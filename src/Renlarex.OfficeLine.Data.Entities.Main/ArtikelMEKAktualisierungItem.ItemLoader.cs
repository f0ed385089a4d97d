/*
 * Static entry points for one ArtikelMEKAktualisierungItem, keyed by Artikelnummer, AuspraegungID,
 * Datum and Mandant, with Mandant last in every parameter list here. Create binds a new key-only
 * item to an adapter. The Fetch overloads turn the four keys into clauses and finish in the
 * parameter-list overload calling adapter.Fetch. Delete hands a key-only item to TryDelete and
 * returns its IsSucceeded flag.
 */
using System;

using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelMEKAktualisierungItem process ArtikelMEKAktualisierungItem table entries. 
	/// </summary>
	public partial class ArtikelMEKAktualisierungItem
	{
		public static ArtikelMEKAktualisierungItem Create(IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant)
		{
		    // The constructor sets the four keys, then the initializer assigns the adapter;
		    // nothing is loaded or saved.
		    return new ArtikelMEKAktualisierungItem(artikelnummer, auspraegungID, datum, mandant) {Adapter = adapter};
		}
		
		public static ArtikelMEKAktualisierungItem Fetch (IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, artikelnummer, auspraegungID, datum, mandant, false);
		}

		public static ArtikelMEKAktualisierungItem Fetch (IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    parameters.AddClauseParameter(ArtikelnummerFieldID, artikelnummer);
		    parameters.AddClauseParameter(AuspraegungIDFieldID, auspraegungID);
		    // Datum is a full DateTime key value, passed to the clause as given by the caller.
		    parameters.AddClauseParameter(DatumFieldID, datum);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelMEKAktualisierungItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelMEKAktualisierungItem>(parameters);
	    }
	    
		/// <summary>
		/// Return true, if delete was successfull.
		/// </summary>	
		public static bool Delete(IEntityAdapter adapter, string artikelnummer, int auspraegungID, System.DateTime datum, short mandant)
		{
			ArtikelMEKAktualisierungItem item = new ArtikelMEKAktualisierungItem(artikelnummer, auspraegungID, datum, mandant);
			// The item has only its four keys set, with no Timestamp and no Adapter, before it
			// goes to TryDelete.
			return adapter.TryDelete(item).IsSucceeded;
		}		
	}   // class ArtikelMEKAktualisierungItem	
}
