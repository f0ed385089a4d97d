/*
 * Passes create, fetch, delete and list requests for LagerplatzbestaendeChargenItem records to
 * static methods on LagerplatzbestaendeChargenItem and LagerplatzbestaendeChargenSet, supplying
 * the adapter from the EntityFactory base. A record is addressed by bestandsID, mandant and
 * charge. Lists are requested either by mandant or by bestandsID and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbestaendeChargenFactory: EntityFactory<LagerplatzbestaendeChargenItem, LagerplatzbestaendeChargenSet> 
    {
		public LagerplatzbestaendeChargenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerplatzbestaendeChargenItem Create(int bestandsID, short mandant, string charge) 
        {
            return LagerplatzbestaendeChargenItem.Create(this.Adapter, bestandsID, mandant, charge);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbestaendeChargenItem GetItem(int bestandsID, short mandant, string charge) 
        {
            // Forwards false for uncommittedSnapshot.
            return LagerplatzbestaendeChargenItem.Fetch(this.Adapter, bestandsID, mandant, charge, false);
        }
        
        
        public LagerplatzbestaendeChargenItem GetItem(int bestandsID, short mandant, string charge, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeChargenItem.Fetch(this.Adapter, bestandsID, mandant, charge, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int bestandsID, short mandant, string charge)
        {
            return LagerplatzbestaendeChargenItem.Delete(this.Adapter, bestandsID, mandant, charge);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbestaendeChargenSet GetList(short mandant) 
        {
            // Whole-mandant list with uncommittedSnapshot false.
            return LagerplatzbestaendeChargenSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbestaendeChargenSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        
        /// <summary>
        /// Differs from GetList(short, bool) by the leading int bestandsID, which goes to
        /// LagerplatzbestaendeChargenSet.Fetch along with mandant. No overload of this form exists
        /// without the flag.
        /// </summary>
        public LagerplatzbestaendeChargenSet GetList(int bestandsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeChargenSet.Fetch(this.Adapter, bestandsID, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
