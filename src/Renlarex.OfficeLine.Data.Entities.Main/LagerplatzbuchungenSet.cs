namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.Core.ComponentModel;
    
    
    
    [Serializable()]
    public class LagerplatzbuchungenSet : EntitySet<LagerplatzbuchungenItem>
	{

		#region Constructors
		public LagerplatzbuchungenSet() : base()
		{
		}
        #endregion
        //<seealso cref="LagerplatzbuchungenItem"/>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenItem);
			}
		}

		#region Static methods
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Loads every posting of a tenant from committed data.
            return Fetch(adapter, mandant, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal column name; it must match LagerplatzbuchungenItem.MandantFieldID.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenSet>(parameters);
        }
        /// <summary>
        /// Finds an item in the data view
        /// </summary>
        /// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <returns>the item or null, if non of the items matches the condition</returns>
        public LagerplatzbuchungenItem FindItem(int buchungsID, short mandant)
        {
            // Searches only items already loaded in this set; there is no database query. Returns
            // the first match or null.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();        
            conditions.AddEquals("BuchungsID", buchungsID); 
            conditions.AddEquals("Mandant", mandant); 
            return (LagerplatzbuchungenItem)base.FindFirst(conditions);
        }   
        #endregion        
    }    
}
