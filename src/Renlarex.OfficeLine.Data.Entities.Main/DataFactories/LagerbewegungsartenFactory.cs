/*
 * Hands create, fetch, delete and list requests for LagerbewegungsartenItem records to static
 * methods on LagerbewegungsartenItem and LagerbewegungsartenSet. The records are keyed by the
 * string bewegungsart, and the adapter from the EntityFactory base goes along with each request.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerbewegungsartenFactory: EntityFactory<LagerbewegungsartenItem, LagerbewegungsartenSet> 
    {
		public LagerbewegungsartenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerbewegungsartenItem Create(string bewegungsart) 
        {
            return LagerbewegungsartenItem.Create(this.Adapter, bewegungsart);
        }
        #endregion
        #region Fetch
        
        
        public LagerbewegungsartenItem GetItem(string bewegungsart) 
        {
            // Same as GetItem(bewegungsart, false).
            return LagerbewegungsartenItem.Fetch(this.Adapter, bewegungsart, false);
        }
        
        
        public LagerbewegungsartenItem GetItem(string bewegungsart, bool uncommittedSnapshot) 
        {
            return LagerbewegungsartenItem.Fetch(this.Adapter, bewegungsart, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        /// <summary>
        /// Passes the bewegungsart key straight to LagerbewegungsartenItem.Delete and returns its
        /// bool.
        /// </summary>
        public bool Delete(string bewegungsart)
        {
            return LagerbewegungsartenItem.Delete(this.Adapter, bewegungsart);
        }
        #endregion
        #region GetList       
        
        /// <summary>
        /// There is no mandant parameter: the list is requested with just the adapter and
        /// uncommittedSnapshot set to false.
        /// </summary>
        public LagerbewegungsartenSet GetList() 
        {
            return LagerbewegungsartenSet.Fetch(this.Adapter, false);
        }
  
        
        /// <summary>
        /// The caller's flag is passed to LagerbewegungsartenSet.Fetch as is.
        /// </summary>
        public LagerbewegungsartenSet GetList(bool uncommittedSnapshot) 
        {
            return LagerbewegungsartenSet.Fetch(this.Adapter, uncommittedSnapshot);
        }
          
        #endregion
    }
}
