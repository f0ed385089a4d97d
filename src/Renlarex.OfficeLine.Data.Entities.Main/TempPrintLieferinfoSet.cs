using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintLieferinfoSet

    /// <summary>
    /// Represents a strong typed list of TempPrintLieferinfoItem business entities.
    /// </summary>
    [Serializable()]
    public class TempPrintLieferinfoSet : EntitySet<TempPrintLieferinfoItem>
    {
        #region Constructors

        /// <summary>
        /// Starts empty; rows arrive only through the static Fetch methods or by adding items.
        /// </summary>
        public TempPrintLieferinfoSet(){}

        #endregion
        
        #region Properties
            
        public override Type EntityType
        {
            // Tells the framework that rows of this set become TempPrintLieferinfoItem instances.
            get { return typeof(TempPrintLieferinfoItem); }
        }
        #endregion
        
        #region Public Methods
        
        #region Fetch operations
        
        /// <summary>
        /// Fetches a set of TempPrintLieferinfoItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <returns>The list with TempPrintLieferinfoItem entities fetched.</returns>
		public static TempPrintLieferinfoSet Fetch(IEntityAdapter adapter)
		{
			// Reads committed data only; use the bool overload to include uncommitted changes.
			return Fetch(adapter, false);
		}

        /// <summary>
        /// Fetches a set of TempPrintLieferinfoItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <param name="uncommittedSnapshot">True to retrieve uncommitted changes.</param>
		/// <returns>The list with TempPrintLieferinfoItem entities fetched.</returns>
		public static TempPrintLieferinfoSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            // No clause parameters are added, so every TempPrintLieferinfo row is returned, across
            // all connections and print jobs.
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a set of TempPrintLieferinfoItem business entities using the specified entity adapter.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entities.</param>
		/// <param name="parameters">The bag with the parameters to be appended to the query.</param>
		/// <returns>The list with the entities fetched.</returns>
        public static TempPrintLieferinfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds the query from the set type and the parameter bag; add clause
            // parameters to restrict it.
            return adapter.Fetch<TempPrintLieferinfoSet>(parameters);
        }
        #endregion

        #region Query Methods
		
        /// <summary>
        /// Method to find a TempPrintLieferinfoItem in the set by the primary key.
        /// </summary>
        /// <param name="connID">ConnID key field</param>
        /// <param name="iD">ID key field</param>
        /// <param name="infodruckId">InfodruckId key field</param>
        /// <param name="infodruckDatum">InfodruckDatum key field</param>
		public TempPrintLieferinfoItem FindItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// All four key parts must match; ID tells apart delivery rows of the same print job.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(TempPrintLieferinfoItem.ConnIDFieldID, connID);
			properties.AddEquals(TempPrintLieferinfoItem.IDFieldID, iD);
			properties.AddEquals(TempPrintLieferinfoItem.InfodruckIdFieldID, infodruckId);
			// InfodruckDatum is compared as a full DateTime, including its time part.
			properties.AddEquals(TempPrintLieferinfoItem.InfodruckDatumFieldID, infodruckDatum);
			// Searches only items already in this set, without querying the database, and returns
			// the first match.
			return this.FindFirst(properties);
		}
		#endregion
		
        #endregion
    }
    #endregion
} // Renlarex.OfficeLine.Data.Entities.Main
