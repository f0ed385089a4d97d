/*
 * Delegates create, fetch, delete and per-mandant list calls for LagerplatzbuchungenZugKngItem
 * records to static methods on LagerplatzbuchungenZugKngItem and LagerplatzbuchungenZugKngSet,
 * with the adapter from the EntityFactory base. The key is mandant, buchungsID and counter, with
 * mandant first.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbuchungenZugKngFactory: EntityFactory<LagerplatzbuchungenZugKngItem, LagerplatzbuchungenZugKngSet> 
    {
		public LagerplatzbuchungenZugKngFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// buchungsID and counter are adjacent ints, so swapping them compiles. mandant leads here,
        /// unlike the other Lagerplatzbuchungen factories, where buchungsID comes first.
        /// </summary>
        public LagerplatzbuchungenZugKngItem Create(short mandant, int buchungsID, int counter) 
        {
            return LagerplatzbuchungenZugKngItem.Create(this.Adapter, mandant, buchungsID, counter);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbuchungenZugKngItem GetItem(short mandant, int buchungsID, int counter) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbuchungenZugKngItem.Fetch(this.Adapter, mandant, buchungsID, counter, false);
        }
        
        
        public LagerplatzbuchungenZugKngItem GetItem(short mandant, int buchungsID, int counter, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenZugKngItem.Fetch(this.Adapter, mandant, buchungsID, counter, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(short mandant, int buchungsID, int counter)
        {
            // Returns the bool from LagerplatzbuchungenZugKngItem.Delete.
            return LagerplatzbuchungenZugKngItem.Delete(this.Adapter, mandant, buchungsID, counter);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbuchungenZugKngSet GetList(short mandant) 
        {
            // Lists by mandant only, not by buchungsID.
            return LagerplatzbuchungenZugKngSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbuchungenZugKngSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenZugKngSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
