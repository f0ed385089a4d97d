/*
 * Exposes create, fetch, delete and list operations for KostenumsatzMemoItem records. Each one
 * delegates to static methods of KostenumsatzMemoItem and KostenumsatzMemoSet with the adapter
 * from the EntityFactory base. Unlike the other Kostenumsatz factories, its key carries jahr in
 * place of periode, and jahr sits between kstTyp and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class KostenumsatzMemoFactory: EntityFactory<KostenumsatzMemoItem, KostenumsatzMemoSet> 
    {
		public KostenumsatzMemoFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// planung, kstTyp, jahr, mandant and journal are five consecutive shorts. A year value
        /// written first among them still compiles and lands in planung, so callers must follow
        /// this exact order.
        /// </summary>
        public KostenumsatzMemoItem Create(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal) 
        {
            return KostenumsatzMemoItem.Create(this.Adapter, kstStelle, saKto, planung, kstTyp, jahr, mandant, journal);
        }
        #endregion
        #region Fetch
        
        
        public KostenumsatzMemoItem GetItem(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal) 
        {
            // Passes false for uncommittedSnapshot.
            return KostenumsatzMemoItem.Fetch(this.Adapter, kstStelle, saKto, planung, kstTyp, jahr, mandant, journal, false);
        }
        
        
        public KostenumsatzMemoItem GetItem(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal, bool uncommittedSnapshot) 
        {
            return KostenumsatzMemoItem.Fetch(this.Adapter, kstStelle, saKto, planung, kstTyp, jahr, mandant, journal, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string kstStelle, string saKto, short planung, short kstTyp, short jahr, short mandant, short journal)
        {
            return KostenumsatzMemoItem.Delete(this.Adapter, kstStelle, saKto, planung, kstTyp, jahr, mandant, journal);
        }
        #endregion
        #region GetList       
        
        public KostenumsatzMemoSet GetList(short mandant) 
        {
            // Lists by mandant alone; no jahr or journal filter is applied in this call.
            return KostenumsatzMemoSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public KostenumsatzMemoSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return KostenumsatzMemoSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
