/*
 * Forwards create, fetch, delete and list requests for KostenumsatzItem records to static methods
 * on KostenumsatzItem and KostenumsatzSet, each time with the adapter kept by the EntityFactory
 * base. Its key and method shapes match the KostenumsatzBG factory exactly. Only the item and set
 * types they return tell the two factories apart.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class KostenumsatzFactory: EntityFactory<KostenumsatzItem, KostenumsatzSet> 
    {
		public KostenumsatzFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public KostenumsatzItem Create(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal) 
        {
            // Keep the key order kstStelle, saKto, periode, planung, kstTyp, mandant, journal; the
            // compiler cannot tell the four trailing shorts apart.
            return KostenumsatzItem.Create(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal);
        }
        #endregion
        #region Fetch
        
        
        public KostenumsatzItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal) 
        {
            return KostenumsatzItem.Fetch(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, false);
        }
        
        
        public KostenumsatzItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, bool uncommittedSnapshot) 
        {
            return KostenumsatzItem.Fetch(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
        {
            return KostenumsatzItem.Delete(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal);
        }
        #endregion
        #region GetList       
        
        public KostenumsatzSet GetList(short mandant) 
        {
            // Shorthand for GetList(mandant, false).
            return KostenumsatzSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        /// <summary>
        /// uncommittedSnapshot goes to KostenumsatzSet.Fetch unchanged, and the factory adds no
        /// filter beyond mandant.
        /// </summary>
        public KostenumsatzSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return KostenumsatzSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
