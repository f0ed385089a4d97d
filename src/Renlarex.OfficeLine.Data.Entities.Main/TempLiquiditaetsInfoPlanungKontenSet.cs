namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoPlanungKontenSet Class
    /// <summary>
    /// Represents a set of TempLiquiditaetsInfoPlanungKontenItem instances.
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoPlanungKontenSet : EntitySet<TempLiquiditaetsInfoPlanungKontenItem> {
        
        #region Constructors
        /// <summary>
        /// Default Construction
        /// </summary>
        public TempLiquiditaetsInfoPlanungKontenSet() : base() { }
        #endregion
        #region Overridden Properties
        /// <summary>
        /// Gets the <see cref="Type"/> of this <see cref="TempLiquiditaetsInfoPlanungKontenSet"/>.
        /// </summary>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoPlanungKontenItem); } }
        #endregion
        #region Static Methods
        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter) {
            // With no filter, every row is loaded, for all connections.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <param name="uncommittedSnapshot">Retrieve an uncommitted copy of the contents of the set. Retrieves a copy of the committed data if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            // Only the snapshot flag is set, so no filtering is done.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> objects, filtered according to the specified parameters.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>The <see cref="QueryParameterList"/> to load items with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The set type decides which entity the adapter loads.
            return adapter.Fetch<TempLiquiditaetsInfoPlanungKontenSet>(parameters);
        }
        #endregion
        
        #region Find and Filter
        
        /// <summary>
        /// Retrieves the TempLiquiditaetsInfoPlanungKontenItem in this TempLiquiditaetsInfoPlanungKontenSet matching the specified values.
        /// </summary>
        /// <param name="connID">Property value to match</param><param name="kontoVon">Property value to match</param>
        /// <returns>The <see cref="TempLiquiditaetsInfoPlanungKontenItem"/> instance matching the specified arguments. null if no matches are found.</returns>
        public TempLiquiditaetsInfoPlanungKontenItem FindItem(int connID, string kontoVon) {
            // Searches only this set in memory; the field names are literals, not the constants.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("ConnID", connID);
            predicates.AddEquals("KontoVon", kontoVon);
            // Returns the first match, or null when none.
            return FindFirst(predicates);
        }
        #endregion
        
    }
    #endregion
}
