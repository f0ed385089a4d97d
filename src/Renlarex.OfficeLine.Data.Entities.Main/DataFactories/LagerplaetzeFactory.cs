/*
 * Forwards create, fetch, delete and list operations for LagerplaetzeItem records to static
 * methods on LagerplaetzeItem and LagerplaetzeSet, with the adapter from the EntityFactory base.
 * The records are keyed by platzID and mandant. Lists are requested either by mandant alone or by
 * mandant and lagerkennung.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplaetzeFactory: EntityFactory<LagerplaetzeItem, LagerplaetzeSet> 
    {
		public LagerplaetzeFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerplaetzeItem Create(int platzID, short mandant) 
        {
            return LagerplaetzeItem.Create(this.Adapter, platzID, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LagerplaetzeItem GetItem(int platzID, short mandant) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplaetzeItem.Fetch(this.Adapter, platzID, mandant, false);
        }
        
        
        public LagerplaetzeItem GetItem(int platzID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplaetzeItem.Fetch(this.Adapter, platzID, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        /// <summary>
        /// Returns LagerplaetzeItem.Delete's result for the platzID and mandant pair.
        /// </summary>
        public bool Delete(int platzID, short mandant)
        {
            return LagerplaetzeItem.Delete(this.Adapter, platzID, mandant);
        }
        #endregion
        #region GetList       
        
        /// <summary>
        /// Whole-mandant list with uncommittedSnapshot false.
        /// </summary>
        public LagerplaetzeSet GetList(short mandant) 
        {
            return LagerplaetzeSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplaetzeSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplaetzeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        
        /// <summary>
        /// This third list overload adds lagerkennung and has no shorthand without the flag, so
        /// callers passing lagerkennung always state uncommittedSnapshot.
        /// </summary>
        public LagerplaetzeSet GetList(short mandant, string lagerkennung, bool uncommittedSnapshot) 
        {
            return LagerplaetzeSet.Fetch(this.Adapter, mandant, lagerkennung, uncommittedSnapshot);
        }
          
        #endregion
    }
}
