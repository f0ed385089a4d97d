/*
 * Forwards create, fetch, delete and per-mandant list calls for LagerplatzbuchungenItem records to
 * static methods on LagerplatzbuchungenItem and LagerplatzbuchungenSet, with the adapter from the
 * EntityFactory base. The records are keyed by buchungsID and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbuchungenFactory: EntityFactory<LagerplatzbuchungenItem, LagerplatzbuchungenSet> 
    {
		public LagerplatzbuchungenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerplatzbuchungenItem Create(int buchungsID, short mandant) 
        {
            return LagerplatzbuchungenItem.Create(this.Adapter, buchungsID, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbuchungenItem GetItem(int buchungsID, short mandant) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbuchungenItem.Fetch(this.Adapter, buchungsID, mandant, false);
        }
        
        
        public LagerplatzbuchungenItem GetItem(int buchungsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenItem.Fetch(this.Adapter, buchungsID, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int buchungsID, short mandant)
        {
            // Returns the bool from LagerplatzbuchungenItem.Delete; nothing in this method touches
            // the Chargen or SerienNr records that use a buchungsID.
            return LagerplatzbuchungenItem.Delete(this.Adapter, buchungsID, mandant);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbuchungenSet GetList(short mandant) 
        {
            // Whole-mandant list with uncommittedSnapshot false.
            return LagerplatzbuchungenSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbuchungenSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            // The caller's flag goes to LagerplatzbuchungenSet.Fetch unchanged.
            return LagerplatzbuchungenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
