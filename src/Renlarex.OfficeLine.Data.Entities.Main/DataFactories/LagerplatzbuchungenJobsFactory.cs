/*
 * Delegates create, fetch, delete and list operations for LagerplatzbuchungenJobsItem records to
 * static methods on LagerplatzbuchungenJobsItem and LagerplatzbuchungenJobsSet, with the adapter
 * from the EntityFactory base. The records are keyed by an int job and mandant.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories 
{  
	public class LagerplatzbuchungenJobsFactory: EntityFactory<LagerplatzbuchungenJobsItem, LagerplatzbuchungenJobsSet> 
    {
		public LagerplatzbuchungenJobsFactory(IEntityAdapter adapter) : base (adapter) { }
		
		
		#region Create
		
		
        /// <summary>
        /// The caller supplies job; this factory neither picks nor checks a job number before
        /// handing it to LagerplatzbuchungenJobsItem.Create.
        /// </summary>
        public LagerplatzbuchungenJobsItem Create(int job, short mandant) 
        {
            return LagerplatzbuchungenJobsItem.Create(this.Adapter, job, mandant);
        }
        #endregion
        #region Fetch
        
        
        public LagerplatzbuchungenJobsItem GetItem(int job, short mandant) 
        {
            // Passes false for uncommittedSnapshot.
            return LagerplatzbuchungenJobsItem.Fetch(this.Adapter, job, mandant, false);
        }
        
        
        public LagerplatzbuchungenJobsItem GetItem(int job, short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenJobsItem.Fetch(this.Adapter, job, mandant, uncommittedSnapshot);
        }
        
        #endregion
        #region Delete

        public bool Delete(int job, short mandant)
        {
            // The result is LagerplatzbuchungenJobsItem.Delete's bool.
            return LagerplatzbuchungenJobsItem.Delete(this.Adapter, job, mandant);
        }
        #endregion
        #region GetList       
        
        public LagerplatzbuchungenJobsSet GetList(short mandant) 
        {
            // Lists by mandant with uncommittedSnapshot false.
            return LagerplatzbuchungenJobsSet.Fetch(this.Adapter, mandant, false);
        }
  
        
        public LagerplatzbuchungenJobsSet GetList(short mandant, bool uncommittedSnapshot) 
        {
            return LagerplatzbuchungenJobsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
          
        #endregion
    }
}
