/*
 * Creates, fetches, deletes and lists KundenmanagerItem records through static methods on
 * KundenmanagerItem and KundenmanagerSet, passing along the adapter held by the EntityFactory
 * base. Single records are addressed by an int iD alone, while lists are selected by mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class KundenmanagerFactory: EntityFactory<KundenmanagerItem, KundenmanagerSet> 
    {
		public KundenmanagerFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// Takes no key, so any iD for the new item must come from KundenmanagerItem.Create or from
        /// later code, not from the caller here.
        /// </summary>
        public KundenmanagerItem Create() 
        {
            return KundenmanagerItem.Create(this.Adapter);
        }
        #endregion
        #region Fetch
        
        
        public KundenmanagerItem GetItem(int iD) 
        {
            return KundenmanagerItem.Fetch(this.Adapter, iD, false);
        }
        
        
        public KundenmanagerItem GetItem(int iD, bool uncommittedSnapshot) 
        {
            return KundenmanagerItem.Fetch(this.Adapter, iD, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int iD)
        {
            return KundenmanagerItem.Delete(this.Adapter, iD);
        }
        #endregion
        #region GetList       
        
        public KundenmanagerSet GetList(short mandant) 
        {
            return KundenmanagerSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public KundenmanagerSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return KundenmanagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
