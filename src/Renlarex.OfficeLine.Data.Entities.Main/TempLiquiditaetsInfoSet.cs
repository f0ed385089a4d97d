namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoSet Class
    /// <summary>
    /// Represents a set of TempLiquiditaetsInfoItem instances.
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoSet : EntitySet<TempLiquiditaetsInfoItem> {
        
        #region Constructors
        /// <summary>
        /// Default Construction
        /// </summary>
        public TempLiquiditaetsInfoSet() : base() { }
        #endregion
        #region Overridden Properties
        /// <summary>
        /// Gets the <see cref="Type"/> of this <see cref="TempLiquiditaetsInfoSet"/>.
        /// </summary>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoItem); } }
        #endregion
        #region Static Methods
        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoSet"/>.</returns>
        public static TempLiquiditaetsInfoSet Fetch(IEntityAdapter adapter) {
            // With no filter, every row is loaded, for all connections.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <param name="uncommittedSnapshot">Retrieve an uncommitted copy of the contents of the set. Retrieves a copy of the committed data if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoSet"/>.</returns>
        public static TempLiquiditaetsInfoSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            // Only the snapshot flag is set, so no filtering is done.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoItem"/> objects, filtered according to the specified parameters.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>The <see cref="QueryParameterList"/> to load items with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoSet"/>.</returns>
        public static TempLiquiditaetsInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The set type decides which entity the adapter loads.
            return adapter.Fetch<TempLiquiditaetsInfoSet>(parameters);
        }
        #endregion
        
        #region Find and Filter
        
        /// <summary>
        /// Retrieves the TempLiquiditaetsInfoItem in this TempLiquiditaetsInfoSet matching the specified values.
        /// </summary>
        /// <param name="belPosID">Property value to match</param><param name="mode">Property value to match</param><param name="connID">Property value to match</param><param name="zKDID">Property value to match</param>
        /// <returns>The <see cref="TempLiquiditaetsInfoItem"/> instance matching the specified arguments. null if no matches are found.</returns>
        public TempLiquiditaetsInfoItem FindItem(int belPosID, System.Int16 mode, int connID, int zKDID) {
            // Matches all four key fields on the items already loaded, without a database query.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("BelPosID", belPosID);
            predicates.AddEquals("Mode", mode);
            predicates.AddEquals("ConnID", connID);
            predicates.AddEquals("ZKDID", zKDID);
            // Returns the first match, or null when none.
            return FindFirst(predicates);
        }
        #endregion
        
    }
    #endregion
}
