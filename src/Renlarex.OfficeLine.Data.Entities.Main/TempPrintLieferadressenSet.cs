using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintLieferadressenSet

    /// <summary>
    /// Represents a strong typed list of TempPrintLieferadressenItem business entities.
    /// </summary>
    [Serializable()]
    public class TempPrintLieferadressenSet : EntitySet<TempPrintLieferadressenItem>
    {
        #region Constructors

        /// <summary>
        /// Starts empty; rows arrive only through the static Fetch methods or by adding items.
        /// </summary>
        public TempPrintLieferadressenSet(){}

        #endregion
        
        #region Properties
            
        public override Type EntityType
        {
            // Tells the framework that rows of this set become TempPrintLieferadressenItem
            // instances.
            get { return typeof(TempPrintLieferadressenItem); }
        }
        #endregion
        
        #region Public Methods
        
        #region Fetch operations
        
        /// <summary>
        /// Fetches a set of TempPrintLieferadressenItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <returns>The list with TempPrintLieferadressenItem entities fetched.</returns>
		public static TempPrintLieferadressenSet Fetch(IEntityAdapter adapter)
		{
			// Reads committed data only; use the bool overload to include uncommitted changes.
			return Fetch(adapter, false);
		}

        /// <summary>
        /// Fetches a set of TempPrintLieferadressenItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <param name="uncommittedSnapshot">True to retrieve uncommitted changes.</param>
		/// <returns>The list with TempPrintLieferadressenItem entities fetched.</returns>
		public static TempPrintLieferadressenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            // No clause parameters are added, so every TempPrintLieferadressen row is returned,
            // across all connections and print jobs.
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a set of TempPrintLieferadressenItem business entities using the specified entity adapter.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entities.</param>
		/// <param name="parameters">The bag with the parameters to be appended to the query.</param>
		/// <returns>The list with the entities fetched.</returns>
        public static TempPrintLieferadressenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds the query from the set type and the parameter bag; add clause
            // parameters to restrict it.
            return adapter.Fetch<TempPrintLieferadressenSet>(parameters);
        }
        #endregion

        #region Query Methods
		
        /// <summary>
        /// Method to find a TempPrintLieferadressenItem in the set by the primary key.
        /// </summary>
        /// <param name="connID">ConnID key field</param>
        /// <param name="iD">ID key field</param>
        /// <param name="infodruckId">InfodruckId key field</param>
        /// <param name="infodruckDatum">InfodruckDatum key field</param>
		public TempPrintLieferadressenItem FindItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// All four key parts must match; ID tells apart address rows of the same print job.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(TempPrintLieferadressenItem.ConnIDFieldID, connID);
			properties.AddEquals(TempPrintLieferadressenItem.IDFieldID, iD);
			properties.AddEquals(TempPrintLieferadressenItem.InfodruckIdFieldID, infodruckId);
			// InfodruckDatum is compared as a full DateTime, including its time part.
			properties.AddEquals(TempPrintLieferadressenItem.InfodruckDatumFieldID, infodruckDatum);
			// Searches only items already in this set, without querying the database, and returns
			// the first match.
			return this.FindFirst(properties);
		}
		#endregion
		
        #endregion
    }
    #endregion
} // Renlarex.OfficeLine.Data.Entities.Main
