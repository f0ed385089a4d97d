/*
 * Hands create, fetch, delete and list calls for LagertechnikenArtenItem records to static methods
 * on LagertechnikenArtenItem and LagertechnikenArtenSet. The records are keyed by the string
 * lagertechnikkennung, and the adapter from the EntityFactory base goes along with each call.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagertechnikenArtenFactory: EntityFactory<LagertechnikenArtenItem, LagertechnikenArtenSet> 
    {
		public LagertechnikenArtenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagertechnikenArtenItem Create(string lagertechnikkennung) 
        {
            return LagertechnikenArtenItem.Create(this.Adapter, lagertechnikkennung);
        }
        #endregion
        #region Fetch
        
        
        public LagertechnikenArtenItem GetItem(string lagertechnikkennung) 
        {
            // Same as GetItem(lagertechnikkennung, false).
            return LagertechnikenArtenItem.Fetch(this.Adapter, lagertechnikkennung, false);
        }
        
        
        public LagertechnikenArtenItem GetItem(string lagertechnikkennung, bool uncommittedSnapshot) 
        {
            return LagertechnikenArtenItem.Fetch(this.Adapter, lagertechnikkennung, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string lagertechnikkennung)
        {
            // Returns the bool from LagertechnikenArtenItem.Delete.
            return LagertechnikenArtenItem.Delete(this.Adapter, lagertechnikkennung);
        }
        #endregion
        #region GetList       
        
        /// <summary>
        /// There is no mandant parameter: the list request carries only the adapter and
        /// uncommittedSnapshot false, so this call does not scope the list to a mandant.
        /// </summary>
        public LagertechnikenArtenSet GetList() 
        {
            return LagertechnikenArtenSet.Fetch(this.Adapter, false);
        }
  
        
        public LagertechnikenArtenSet GetList(bool uncommittedSnapshot) 
        {
            // The caller's flag is forwarded to LagertechnikenArtenSet.Fetch unchanged.
            return LagertechnikenArtenSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
          
        #endregion
    }
}
