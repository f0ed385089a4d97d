/*
 * Forwards create, fetch, delete and per-mandant list operations for LieferschwellenItem records
 * to static methods on LieferschwellenItem and LieferschwellenSet, with the adapter from the
 * EntityFactory base. The records are keyed by land and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LieferschwellenFactory: EntityFactory<LieferschwellenItem, LieferschwellenSet> 
    {
		public LieferschwellenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// land precedes mandant here, the opposite of LagerorteFactory, where mandant comes first.
        /// </summary>
        public LieferschwellenItem Create(string land, short mandant) 
        {
            return LieferschwellenItem.Create(this.Adapter, land, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LieferschwellenItem GetItem(string land, short mandant) 
        {
            // Passes false for uncommittedSnapshot.
            return LieferschwellenItem.Fetch(this.Adapter, land, mandant, false);
        }
        
        
        public LieferschwellenItem GetItem(string land, short mandant, bool uncommittedSnapshot) 
        {
            return LieferschwellenItem.Fetch(this.Adapter, land, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string land, short mandant)
        {
            // Returns the bool from LieferschwellenItem.Delete.
            return LieferschwellenItem.Delete(this.Adapter, land, mandant);
        }
        #endregion
        #region GetList       
        
        public LieferschwellenSet GetList(short mandant) 
        {
            // Lists by mandant only; land is not filtered in this call.
            return LieferschwellenSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LieferschwellenSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LieferschwellenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
