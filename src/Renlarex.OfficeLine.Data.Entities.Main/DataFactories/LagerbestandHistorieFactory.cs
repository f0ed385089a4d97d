/*
 * Delegates create, fetch, delete and per-mandant list operations for LagerbestandHistorieItem
 * records to static methods on LagerbestandHistorieItem and LagerbestandHistorieSet, adding the
 * adapter from the EntityFactory base. Each record is addressed by artikelnummer, auspraegungID,
 * datum, lagerkennung and mandant. System is imported for the DateTime key part.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerbestandHistorieFactory: EntityFactory<LagerbestandHistorieItem, LagerbestandHistorieSet> 
    {
		public LagerbestandHistorieFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// datum is part of the key and is passed on unchanged; the factory does not truncate its
        /// time-of-day part, so it reaches the Item methods exactly as given.
        /// </summary>
        public LagerbestandHistorieItem Create(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, short mandant) 
        {
            return LagerbestandHistorieItem.Create(this.Adapter, artikelnummer, auspraegungID, datum, lagerkennung, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LagerbestandHistorieItem GetItem(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, short mandant) 
        {
            // Forwards false for uncommittedSnapshot.
            return LagerbestandHistorieItem.Fetch(this.Adapter, artikelnummer, auspraegungID, datum, lagerkennung, mandant, false);
        }
        
        
        public LagerbestandHistorieItem GetItem(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, short mandant, bool uncommittedSnapshot) 
        {
            return LagerbestandHistorieItem.Fetch(this.Adapter, artikelnummer, auspraegungID, datum, lagerkennung, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(string artikelnummer, int auspraegungID, DateTime datum, string lagerkennung, short mandant)
        {
            // Returns whatever LagerbestandHistorieItem.Delete reports.
            return LagerbestandHistorieItem.Delete(this.Adapter, artikelnummer, auspraegungID, datum, lagerkennung, mandant);
        }
        #endregion
        #region GetList       
        
        public LagerbestandHistorieSet GetList(short mandant) 
        {
            // Lists by mandant only; article, lager and date are not filtered in this call.
            return LagerbestandHistorieSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerbestandHistorieSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerbestandHistorieSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
