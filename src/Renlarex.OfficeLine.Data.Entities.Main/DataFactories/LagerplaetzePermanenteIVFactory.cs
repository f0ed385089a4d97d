/*
 * Delegates creation, reading, deletion and per-mandant listing of LagerplaetzePermanenteIVItem
 * records to static methods on LagerplaetzePermanenteIVItem and LagerplaetzePermanenteIVSet,
 * always with the adapter from the EntityFactory base. The four-part key is platzID, mandant,
 * artikelnummer and auspraegungID, passed through in that order.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplaetzePermanenteIVFactory: EntityFactory<LagerplaetzePermanenteIVItem, LagerplaetzePermanenteIVSet> 
    {
		public LagerplaetzePermanenteIVFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// platzID and auspraegungID are both int, with mandant and artikelnummer between them, so
        /// swapping the two ints compiles and addresses another record.
        /// </summary>
        public LagerplaetzePermanenteIVItem Create(int platzID, short mandant, string artikelnummer, int auspraegungID) 
        {
            return LagerplaetzePermanenteIVItem.Create(this.Adapter, platzID, mandant, artikelnummer, auspraegungID);
        }
        #endregion
        #region Fetch
        
        
        public LagerplaetzePermanenteIVItem GetItem(int platzID, short mandant, string artikelnummer, int auspraegungID) 
        {
            // Same as the overload below with uncommittedSnapshot false.
            return LagerplaetzePermanenteIVItem.Fetch(this.Adapter, platzID, mandant, artikelnummer, auspraegungID, false);
        }
        
        
        public LagerplaetzePermanenteIVItem GetItem(int platzID, short mandant, string artikelnummer, int auspraegungID, bool uncommittedSnapshot) 
        {
            return LagerplaetzePermanenteIVItem.Fetch(this.Adapter, platzID, mandant, artikelnummer, auspraegungID, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int platzID, short mandant, string artikelnummer, int auspraegungID)
        {
            // The result is the bool returned by LagerplaetzePermanenteIVItem.Delete.
            return LagerplaetzePermanenteIVItem.Delete(this.Adapter, platzID, mandant, artikelnummer, auspraegungID);
        }
        #endregion
        #region GetList       
        
        public LagerplaetzePermanenteIVSet GetList(short mandant) 
        {
            // Lists by mandant only, with no platzID or article filter in this call.
            return LagerplaetzePermanenteIVSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplaetzePermanenteIVSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplaetzePermanenteIVSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
