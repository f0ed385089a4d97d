namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
    using Renlarex.Core.ComponentModel;
    
    
    
    [Serializable()]
    public class LagerplatzbuchungenSerienNrSet : EntitySet<LagerplatzbuchungenSerienNrItem>
	{

		#region Constructors
		public LagerplatzbuchungenSerienNrSet() : base()
		{
		}
        #endregion
        //<seealso cref="LagerplatzbuchungenSerienNrItem"/>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenSerienNrItem);
			}
		}

		#region Static methods
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Loads every serial number row of a tenant from committed data.
            return Fetch(adapter, mandant, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal column name; it must match LagerplatzbuchungenSerienNrItem.MandantFieldID.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenSerienNrSet>(parameters);
        }
        /// <summary>
        /// Finds an item in the data view
        /// </summary>
        /// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="seriennummer">Seriennummer</param>
		/// <returns>the item or null, if non of the items matches the condition</returns>
        public LagerplatzbuchungenSerienNrItem FindItem(int buchungsID, short mandant, string seriennummer)
        {
            // Searches loaded items only; returns the first match on all three key parts, or null.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();        
            conditions.AddEquals("BuchungsID", buchungsID); 
            conditions.AddEquals("Mandant", mandant); 
            conditions.AddEquals("Seriennummer", seriennummer); 
            return (LagerplatzbuchungenSerienNrItem)base.FindFirst(conditions);
        }   
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrSet Fetch(IEntityAdapter adapter, int buchungsID, short mandant, bool uncommittedSnapshot)
        {
            // Loads all serial numbers of one posting. This is the overload the parent posting
            // uses for its child set.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Literal names must match the item's field identifiers, or the filter will not apply.
            parameters.AddClauseParameter("BuchungsID", buchungsID);
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }   
        #endregion        
    }    
}
