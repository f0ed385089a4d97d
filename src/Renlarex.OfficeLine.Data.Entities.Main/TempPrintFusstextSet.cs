using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintFusstextSet

    /// <summary>
    /// Represents a strong typed list of TempPrintFusstextItem business entities.
    /// </summary>
    [Serializable()]
    public class TempPrintFusstextSet : EntitySet<TempPrintFusstextItem>
    {
        #region Constructors

        /// <summary>
        /// Starts empty; rows arrive only through the static Fetch methods or by adding items.
        /// </summary>
        public TempPrintFusstextSet(){}

        #endregion
        
        #region Properties
            
        public override Type EntityType
        {
            // Tells the framework that rows of this set become TempPrintFusstextItem instances.
            get { return typeof(TempPrintFusstextItem); }
        }
        #endregion
        
        #region Public Methods
        
        #region Fetch operations
        
        /// <summary>
        /// Fetches a set of TempPrintFusstextItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <returns>The list with TempPrintFusstextItem entities fetched.</returns>
		public static TempPrintFusstextSet Fetch(IEntityAdapter adapter)
		{
			// Reads committed data only; use the bool overload to include uncommitted changes.
			return Fetch(adapter, false);
		}

        /// <summary>
        /// Fetches a set of TempPrintFusstextItem business entities using the specified entity adapter.
        /// </summary>	
		/// <param name="adapter">The dataAccess adapter used to fetch the items.</param>
		/// <param name="uncommittedSnapshot">True to retrieve uncommitted changes.</param>
		/// <returns>The list with TempPrintFusstextItem entities fetched.</returns>
		public static TempPrintFusstextSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
            // No clause parameters are added, so every TempPrintFusstext row is returned, across
            // all connections and print jobs.
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a set of TempPrintFusstextItem business entities using the specified entity adapter.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entities.</param>
		/// <param name="parameters">The bag with the parameters to be appended to the query.</param>
		/// <returns>The list with the entities fetched.</returns>
        public static TempPrintFusstextSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds the query from the set type and the parameter bag; add clause
            // parameters to restrict it.
            return adapter.Fetch<TempPrintFusstextSet>(parameters);
        }
        #endregion

        #region Query Methods
		
        /// <summary>
        /// Method to find a TempPrintFusstextItem in the set by the primary key.
        /// </summary>
        /// <param name="connID">ConnID key field</param>
        /// <param name="iD">ID key field</param>
        /// <param name="infodruckId">InfodruckId key field</param>
        /// <param name="infodruckDatum">InfodruckDatum key field</param>
		public TempPrintFusstextItem FindItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// All four key parts must match; ID tells apart footer lines of the same print job.
			PredicatePropertyCollection properties = new PredicatePropertyCollection();
			properties.AddEquals(TempPrintFusstextItem.ConnIDFieldID, connID);
			properties.AddEquals(TempPrintFusstextItem.IDFieldID, iD);
			properties.AddEquals(TempPrintFusstextItem.InfodruckIdFieldID, infodruckId);
			// InfodruckDatum is compared as a full DateTime, including its time part.
			properties.AddEquals(TempPrintFusstextItem.InfodruckDatumFieldID, infodruckDatum);
			// Searches only items already in this set, without querying the database, and returns
			// the first match.
			return this.FindFirst(properties);
		}
		#endregion
		
        #endregion
    }
    #endregion
} // Renlarex.OfficeLine.Data.Entities.Main
