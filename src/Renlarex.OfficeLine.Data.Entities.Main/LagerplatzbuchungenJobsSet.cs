namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.Core.ComponentModel;
    
    
    
    [Serializable()]
    public class LagerplatzbuchungenJobsSet : EntitySet<LagerplatzbuchungenJobsItem>
	{

		#region Constructors
		public LagerplatzbuchungenJobsSet() : base()
		{
		}
        #endregion
        //<seealso cref="LagerplatzbuchungenJobsItem"/>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenJobsItem);
			}
		}

		#region Static methods
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Loads all jobs of one tenant from committed data.
            return Fetch(adapter, mandant, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal column name; it must match LagerplatzbuchungenJobsItem.MandantFieldID.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenJobsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenJobsSet>(parameters);
        }
        /// <summary>
        /// Finds an item in the data view
        /// </summary>
        /// <param name="job">Job</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>the item or null, if non of the items matches the condition</returns>
        public LagerplatzbuchungenJobsItem FindItem(int job, short mandant)
        {
            // Searches only items already loaded in this set; there is no database query. Returns
            // the first match or null.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();        
            conditions.AddEquals("Job", job); 
            conditions.AddEquals("Mandant", mandant); 
            return (LagerplatzbuchungenJobsItem)base.FindFirst(conditions);
        }   
        #endregion        
    }    
}
