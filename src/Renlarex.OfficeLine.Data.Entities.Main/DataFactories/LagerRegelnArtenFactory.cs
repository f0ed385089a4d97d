/*
 * Delegates creation, lookup, deletion and listing of LagerRegelnArtenItem records to static
 * methods on LagerRegelnArtenItem and LagerRegelnArtenSet. The records are keyed by the string
 * regelkennung, and the adapter from the EntityFactory base goes along with each call.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerRegelnArtenFactory: EntityFactory<LagerRegelnArtenItem, LagerRegelnArtenSet> 
    {
		public LagerRegelnArtenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerRegelnArtenItem Create(string regelkennung) 
        {
            return LagerRegelnArtenItem.Create(this.Adapter, regelkennung);
        }
        #endregion
        #region Fetch
        
        
        /// <summary>
        /// Equivalent to GetItem(regelkennung, false).
        /// </summary>
        public LagerRegelnArtenItem GetItem(string regelkennung) 
        {
            return LagerRegelnArtenItem.Fetch(this.Adapter, regelkennung, false);
        }
        
        
        public LagerRegelnArtenItem GetItem(string regelkennung, bool uncommittedSnapshot) 
        {
            return LagerRegelnArtenItem.Fetch(this.Adapter, regelkennung, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        /// <summary>
        /// The result is the bool from LagerRegelnArtenItem.Delete.
        /// </summary>
        public bool Delete(string regelkennung)
        {
            return LagerRegelnArtenItem.Delete(this.Adapter, regelkennung);
        }
        #endregion
        #region GetList       
        
        /// <summary>
        /// Takes no mandant, unlike most factories in this folder, so the list call carries only
        /// the adapter and the snapshot flag, here false.
        /// </summary>
        public LagerRegelnArtenSet GetList() 
        {
            return LagerRegelnArtenSet.Fetch(this.Adapter, false);
        }
  
        
        public LagerRegelnArtenSet GetList(bool uncommittedSnapshot) 
        {
            return LagerRegelnArtenSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
          
        #endregion
    }
}
