/*
 * Hands create, fetch, delete and list calls for LagerplatzbestaendeSerienNrItem records to static
 * methods on LagerplatzbestaendeSerienNrItem and LagerplatzbestaendeSerienNrSet, with the adapter
 * from the EntityFactory base. Records are keyed by bestandsID, mandant and seriennummer. Lists
 * are requested by mandant or by bestandsID and mandant, mirroring the Chargen factory with
 * seriennummer in place of charge.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbestaendeSerienNrFactory: EntityFactory<LagerplatzbestaendeSerienNrItem, LagerplatzbestaendeSerienNrSet> 
    {
		public LagerplatzbestaendeSerienNrFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        public LagerplatzbestaendeSerienNrItem Create(int bestandsID, short mandant, string seriennummer) 
        {
            return LagerplatzbestaendeSerienNrItem.Create(this.Adapter, bestandsID, mandant, seriennummer);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbestaendeSerienNrItem GetItem(int bestandsID, short mandant, string seriennummer) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbestaendeSerienNrItem.Fetch(this.Adapter, bestandsID, mandant, seriennummer, false);
        }
        
        
        public LagerplatzbestaendeSerienNrItem GetItem(int bestandsID, short mandant, string seriennummer, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeSerienNrItem.Fetch(this.Adapter, bestandsID, mandant, seriennummer, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int bestandsID, short mandant, string seriennummer)
        {
            // Returns the bool from LagerplatzbestaendeSerienNrItem.Delete for the three-part key.
            return LagerplatzbestaendeSerienNrItem.Delete(this.Adapter, bestandsID, mandant, seriennummer);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbestaendeSerienNrSet GetList(short mandant) 
        {
            return LagerplatzbestaendeSerienNrSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbestaendeSerienNrSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        
        /// <summary>
        /// Chosen over GetList(short, bool) by argument count. bestandsID goes to
        /// LagerplatzbestaendeSerienNrSet.Fetch with mandant and the flag, and no form without the
        /// flag exists.
        /// </summary>
        public LagerplatzbestaendeSerienNrSet GetList(int bestandsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbestaendeSerienNrSet.Fetch(this.Adapter, bestandsID, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
