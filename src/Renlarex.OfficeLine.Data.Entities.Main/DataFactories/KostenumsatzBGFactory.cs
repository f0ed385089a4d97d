/*
 * Routes creation, single-record reads, deletes and per-mandant lists of KostenumsatzBGItem
 * records to the static Create, Fetch and Delete of KostenumsatzBGItem and to
 * KostenumsatzBGSet.Fetch, each with the adapter from the EntityFactory base. The key is
 * kstStelle, saKto, periode, planung, kstTyp, mandant and journal, forwarded unchanged and in that
 * order.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class KostenumsatzBGFactory: EntityFactory<KostenumsatzBGItem, KostenumsatzBGSet> 
    {
		public KostenumsatzBGFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// planung, kstTyp, mandant and journal are all short, so a call with two of them swapped
        /// compiles and targets a different row.
        /// </summary>
        public KostenumsatzBGItem Create(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal) 
        {
            return KostenumsatzBGItem.Create(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal);
        }
        #endregion
        #region Fetch
        
        
        public KostenumsatzBGItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal) 
        {
            // Passes false for uncommittedSnapshot, which matches the eight-argument overload
            // called with false.
            return KostenumsatzBGItem.Fetch(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, false);
        }
        
        
        public KostenumsatzBGItem GetItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, bool uncommittedSnapshot) 
        {
            return KostenumsatzBGItem.Fetch(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        /// <summary>
        /// The bool is whatever KostenumsatzBGItem.Delete reports; nothing is checked or fetched
        /// here beforehand.
        /// </summary>
        public bool Delete(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal)
        {
            return KostenumsatzBGItem.Delete(this.Adapter, kstStelle, saKto, periode, planung, kstTyp, mandant, journal);
        }
        #endregion
        #region GetList       
        
        public KostenumsatzBGSet GetList(short mandant) 
        {
            return KostenumsatzBGSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public KostenumsatzBGSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return KostenumsatzBGSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
