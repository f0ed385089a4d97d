/*
 * Gives callers one entry point for creating, reading, deleting and listing KostenumsatzAnBuItem
 * records. Each call goes to static methods on KostenumsatzAnBuItem and KostenumsatzAnBuSet,
 * together with the adapter held by the EntityFactory base. The seven-part key is passed through
 * unchanged and in the same order in every method. Apart from that adapter, the factory keeps no
 * state of its own.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class KostenumsatzAnBuFactory: EntityFactory<KostenumsatzAnBuItem, KostenumsatzAnBuSet> 
    {
		public KostenumsatzAnBuFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// Four key arguments are short and two are string, so swapping anlagenbuchung, kstTyp or
        /// mandant still compiles and addresses a different record; the order must match the
        /// KostenumsatzAnBuItem methods.
        /// </summary>
        public KostenumsatzAnBuItem Create(string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant) 
        {
            return KostenumsatzAnBuItem.Create(this.Adapter, kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant);
        }
        #endregion
        #region Fetch
        
        
        public KostenumsatzAnBuItem GetItem(string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant) 
        {
            // Same as the overload below called with uncommittedSnapshot false.
            return KostenumsatzAnBuItem.Fetch(this.Adapter, kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant, false);
        }
        
        
        public KostenumsatzAnBuItem GetItem(string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant, bool uncommittedSnapshot) 
        {
            return KostenumsatzAnBuItem.Fetch(this.Adapter, kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string kstStelle, string saKto, string anlage, int periode, short anlagenbuchung, short kstTyp, short mandant)
        {
            return KostenumsatzAnBuItem.Delete(this.Adapter, kstStelle, saKto, anlage, periode, anlagenbuchung, kstTyp, mandant);
        }
        #endregion
        #region GetList       
        
        /// <summary>
        /// Only mandant is passed to the set fetch; no other key part filters the list here.
        /// </summary>
        public KostenumsatzAnBuSet GetList(short mandant) 
        {
            return KostenumsatzAnBuSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public KostenumsatzAnBuSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return KostenumsatzAnBuSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
