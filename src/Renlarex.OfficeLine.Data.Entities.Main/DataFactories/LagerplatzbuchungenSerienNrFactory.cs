/*
 * Routes create, fetch, delete and list requests for LagerplatzbuchungenSerienNrItem records to
 * static methods on LagerplatzbuchungenSerienNrItem and LagerplatzbuchungenSerienNrSet, with the
 * adapter from the EntityFactory base. A record is addressed by buchungsID, mandant and
 * seriennummer. Lists are requested by mandant or by buchungsID and mandant, in the same shape as
 * the Lagerplatzbestaende SerienNr factory with buchungsID in place of bestandsID.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbuchungenSerienNrFactory: EntityFactory<LagerplatzbuchungenSerienNrItem, LagerplatzbuchungenSerienNrSet> 
    {
		public LagerplatzbuchungenSerienNrFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// seriennummer is the only string in the key and is passed on unchanged.
        /// </summary>
        public LagerplatzbuchungenSerienNrItem Create(int buchungsID, short mandant, string seriennummer) 
        {
            return LagerplatzbuchungenSerienNrItem.Create(this.Adapter, buchungsID, mandant, seriennummer);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbuchungenSerienNrItem GetItem(int buchungsID, short mandant, string seriennummer) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbuchungenSerienNrItem.Fetch(this.Adapter, buchungsID, mandant, seriennummer, false);
        }
        
        
        public LagerplatzbuchungenSerienNrItem GetItem(int buchungsID, short mandant, string seriennummer, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenSerienNrItem.Fetch(this.Adapter, buchungsID, mandant, seriennummer, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int buchungsID, short mandant, string seriennummer)
        {
            // Returns the bool from LagerplatzbuchungenSerienNrItem.Delete.
            return LagerplatzbuchungenSerienNrItem.Delete(this.Adapter, buchungsID, mandant, seriennummer);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbuchungenSerienNrSet GetList(short mandant) 
        {
            return LagerplatzbuchungenSerienNrSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbuchungenSerienNrSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        
        /// <summary>
        /// The only form for buchungsID lists, chosen over GetList(short, bool) by its three
        /// arguments; there is no flag-free shorthand.
        /// </summary>
        public LagerplatzbuchungenSerienNrSet GetList(int buchungsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenSerienNrSet.Fetch(this.Adapter, buchungsID, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
