using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintBelegKopfVKSet

    /// <summary>
    /// Represents a strong typed list of TempPrintBelegKopfVKItem business entities.
    /// </summary>
    [Serializable()]
    public class TempPrintBelegKopfVKSet : EntitySet<TempPrintBelegKopfVKItem>
    {
        #region Constructors

        /// <summary>
        /// Starts empty; rows arrive only through the static Fetch methods or by adding items.
        /// </summary>
        public TempPrintBelegKopfVKSet(){}

        #endregion
        
        #region Properties
            
        /// <summary>
        /// Tells the entity framework which item type this set holds, so fetched rows become
        /// TempPrintBelegKopfVKItem instances.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(TempPrintBelegKopfVKItem); }
        }
        #endregion
        
        #region Public Methods
        
        #region Fetch operations
        
        /// <summary>
        /// Fetches a set of TempPrintBelegKopfVKItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <returns>The list with TempPrintBelegKopfVKItem entities fetched.</returns>
		public static TempPrintBelegKopfVKSet Fetch(IEntityAdapter adapter)
		{
			// Reads committed data only; use the bool overload to see uncommitted changes.
			return Fetch(adapter, false);
		}

        /// <summary>
        /// Fetches a set of TempPrintBelegKopfVKItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <param name="uncommittedSnapshot">True to retrieve uncommitted changes.</param>
		/// <returns>The list with TempPrintBelegKopfVKItem entities fetched.</returns>
		public static TempPrintBelegKopfVKSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            // No clause parameters are added, so the query is not filtered and returns every row
            // of the table for all ConnID and InfodruckId values.
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a set of TempPrintBelegKopfVKItem business entities using the specified entity adapter.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entities.</param>
		/// <param name="parameters">The bag with the parameters to be appended to the query.</param>
		/// <returns>The list with the entities fetched.</returns>
        public static TempPrintBelegKopfVKSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds the query from the set type and the parameter bag; callers filter
            // by adding clause parameters before this call.
            return adapter.Fetch<TempPrintBelegKopfVKSet>(parameters);
        }
        #endregion

        #region Query Methods
		
        /// <summary>
        /// Method to find a TempPrintBelegKopfVKItem in the set by the primary key.
        /// </summary>
        /// <param name="connID">ConnID key field</param>
        /// <param name="infodruckId">InfodruckId key field</param>
        /// <param name="infodruckDatum">InfodruckDatum key field</param>
		public TempPrintBelegKopfVKItem FindItem(Int32 connID, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Only ConnID, InfodruckId and InfodruckDatum are matched; this entity's key has no ID
			// part.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals("ConnID", connID);
			properties.AddEquals("InfodruckId", infodruckId);
			// InfodruckDatum is compared as a whole DateTime, so a value that differs only in its
			// time part does not match.
			properties.AddEquals("InfodruckDatum", infodruckDatum);
			// Searches only the items already loaded into this set, without querying the database,
			// and returns the first match.
			return this.FindFirst(properties);
		}
		#endregion
		
        #endregion
    }
    #endregion
} // Renlarex.OfficeLine.Data.Entities.Main
