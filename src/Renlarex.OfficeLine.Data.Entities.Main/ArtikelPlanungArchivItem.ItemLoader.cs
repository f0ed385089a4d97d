/*
 * Static entry points for one ArtikelPlanungArchivItem, keyed by four numbers: ArchivID,
 * PlanPosID, PlanID and Mandant. Create builds an adapter-bound item from the keys without
 * touching the database. The Fetch overloads turn the keys into clauses and end in the
 * parameter-list overload that calls adapter.Fetch. Delete builds a key-only item and returns the
 * IsSucceeded flag of the adapter's TryDelete.
 */
using Renlarex.OfficeLine.Data;

namespace  Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ArtikelPlanungArchivItem process ArtikelPlanungArchivItem table entries. 
	/// </summary>
	public partial class ArtikelPlanungArchivItem
	{
		public static ArtikelPlanungArchivItem Create(IEntityAdapter adapter, int archivID, int planPosID, int planID, short mandant)
		{
		    // The constructor sets the four keys, then the initializer assigns the adapter.
		    return new ArtikelPlanungArchivItem(archivID, planPosID, planID, mandant) {Adapter = adapter};
		}
		
		public static ArtikelPlanungArchivItem Fetch (IEntityAdapter adapter, int archivID, int planPosID, int planID, short mandant)
		{
		    // Passes false for uncommittedSnapshot.
		    return Fetch (adapter, archivID, planPosID, planID, mandant, false);
		}

		public static ArtikelPlanungArchivItem Fetch (IEntityAdapter adapter, int archivID, int planPosID, int planID, short mandant, bool uncommittedSnapshot)
		{
		    QueryParameterList parameters = new QueryParameterList();
		    parameters.UncommittedSnapshot = uncommittedSnapshot;
		    // Each key becomes one equality clause named by its FieldID constant.
		    parameters.AddClauseParameter(ArchivIDFieldID, archivID);
		    parameters.AddClauseParameter(PlanPosIDFieldID, planPosID);
		    parameters.AddClauseParameter(PlanIDFieldID, planID);
		    parameters.AddClauseParameter(MandantFieldID, mandant);
		    return Fetch(adapter, parameters);
		}
		
	    public static ArtikelPlanungArchivItem Fetch (IEntityAdapter adapter, QueryParameterList parameters)
	    {
		    return adapter.Fetch<ArtikelPlanungArchivItem>(parameters);
	    }
	    
		/// <summary>
		/// Return true, if delete was successfull.
		/// </summary>	
		public static bool Delete(IEntityAdapter adapter, int archivID, int planPosID, int planID, short mandant)
		{
			ArtikelPlanungArchivItem item = new ArtikelPlanungArchivItem(archivID, planPosID, planID, mandant);
			// Only the four keys are set on this item; its other fields, Timestamp included, are
			// left unset.
			return adapter.TryDelete(item).IsSucceeded;
		}		
	}   // class ArtikelPlanungArchivItem	
}
