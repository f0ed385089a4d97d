/*
 * Delegates create, fetch, delete and list operations for LagerplatzbuchungenChargenItem records
 * to static methods on LagerplatzbuchungenChargenItem and LagerplatzbuchungenChargenSet, with the
 * adapter from the EntityFactory base. The key is buchungsID, mandant and charge. Lists are
 * requested by mandant or by buchungsID and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbuchungenChargenFactory: EntityFactory<LagerplatzbuchungenChargenItem, LagerplatzbuchungenChargenSet> 
    {
		public LagerplatzbuchungenChargenFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// buchungsID, mandant and charge are int, short and string, so no two key arguments share
        /// a type, though a short passed as buchungsID still widens silently to int.
        /// </summary>
        public LagerplatzbuchungenChargenItem Create(int buchungsID, short mandant, string charge) 
        {
            return LagerplatzbuchungenChargenItem.Create(this.Adapter, buchungsID, mandant, charge);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbuchungenChargenItem GetItem(int buchungsID, short mandant, string charge) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbuchungenChargenItem.Fetch(this.Adapter, buchungsID, mandant, charge, false);
        }
        
        
        public LagerplatzbuchungenChargenItem GetItem(int buchungsID, short mandant, string charge, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenChargenItem.Fetch(this.Adapter, buchungsID, mandant, charge, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int buchungsID, short mandant, string charge)
        {
            return LagerplatzbuchungenChargenItem.Delete(this.Adapter, buchungsID, mandant, charge);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbuchungenChargenSet GetList(short mandant) 
        {
            return LagerplatzbuchungenChargenSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbuchungenChargenSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        
        /// <summary>
        /// The buchungsID-and-mandant list has only this flagged form; buchungsID is forwarded to
        /// LagerplatzbuchungenChargenSet.Fetch unchanged.
        /// </summary>
        public LagerplatzbuchungenChargenSet GetList(int buchungsID, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenChargenSet.Fetch(this.Adapter, buchungsID, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
