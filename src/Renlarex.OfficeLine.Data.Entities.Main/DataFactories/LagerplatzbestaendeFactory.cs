/*
 * Delegates create, fetch, delete and list operations for LagerplatzbestaendeItem records to
 * static methods on LagerplatzbestaendeItem and LagerplatzbestaendeSet, with the adapter from the
 * EntityFactory base. The records are keyed by bestandsID and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbestaendeFactory: EntityFactory<LagerplatzbestaendeItem, LagerplatzbestaendeSet> 
    {
		public LagerplatzbestaendeFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// Passing an int variable for mandant fails to compile, since int does not convert
        /// implicitly to short, while a short passed as bestandsID widens silently to int.
        /// </summary>
        public LagerplatzbestaendeItem Create(int bestandsID, short mandant) 
        {
            return LagerplatzbestaendeItem.Create(this.Adapter, bestandsID, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbestaendeItem GetItem(int bestandsID, short mandant) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbestaendeItem.Fetch(this.Adapter, bestandsID, mandant, false);
        }
        
        
        public LagerplatzbestaendeItem GetItem(int bestandsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeItem.Fetch(this.Adapter, bestandsID, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int bestandsID, short mandant)
        {
            // Returns LagerplatzbestaendeItem.Delete's result.
            return LagerplatzbestaendeItem.Delete(this.Adapter, bestandsID, mandant);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbestaendeSet GetList(short mandant) 
        {
            // Whole-mandant list with uncommittedSnapshot false.
            return LagerplatzbestaendeSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbestaendeSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
