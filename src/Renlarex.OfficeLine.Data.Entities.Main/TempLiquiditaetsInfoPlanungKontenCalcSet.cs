namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoPlanungKontenCalcSet Class
    /// <summary>
    /// Represents a set of TempLiquiditaetsInfoPlanungKontenCalcItem instances.
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoPlanungKontenCalcSet : EntitySet<TempLiquiditaetsInfoPlanungKontenCalcItem> {
        
        #region Constructors
        /// <summary>
        /// Default Construction
        /// </summary>
        public TempLiquiditaetsInfoPlanungKontenCalcSet() : base() { }
        #endregion
        #region Overridden Properties
        /// <summary>
        /// Gets the <see cref="Type"/> of this <see cref="TempLiquiditaetsInfoPlanungKontenCalcSet"/>.
        /// </summary>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoPlanungKontenCalcItem); } }
        #endregion
        #region Static Methods
        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcSet Fetch(IEntityAdapter adapter) {
            // With no filter, every row is loaded, for all connections.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <param name="uncommittedSnapshot">Retrieve an uncommitted copy of the contents of the set. Retrieves a copy of the committed data if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            // Only the snapshot flag is set, so no filtering is done.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> objects, filtered according to the specified parameters.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>The <see cref="QueryParameterList"/> to load items with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoPlanungKontenCalcSet"/>.</returns>
        public static TempLiquiditaetsInfoPlanungKontenCalcSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The set type decides which entity the adapter loads.
            return adapter.Fetch<TempLiquiditaetsInfoPlanungKontenCalcSet>(parameters);
        }
        #endregion
        
        #region Find and Filter
        
        /// <summary>
        /// Retrieves the TempLiquiditaetsInfoPlanungKontenCalcItem in this TempLiquiditaetsInfoPlanungKontenCalcSet matching the specified values.
        /// </summary>
        /// <param name="connID">Property value to match</param><param name="zahlungsrichtung">Property value to match</param><param name="position">Property value to match</param><param name="kalenderwoche">Property value to match</param><param name="kontoVon">Property value to match</param><param name="saKto">Property value to match</param>
        /// <returns>The <see cref="TempLiquiditaetsInfoPlanungKontenCalcItem"/> instance matching the specified arguments. null if no matches are found.</returns>
        public TempLiquiditaetsInfoPlanungKontenCalcItem FindItem(int connID, System.Int16 zahlungsrichtung, int position, int kalenderwoche, string kontoVon, string saKto) {
            // The field names are string literals here, not the item's constants, so a renamed
            // field must be changed in both places.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("ConnID", connID);
            predicates.AddEquals("Zahlungsrichtung", zahlungsrichtung);
            predicates.AddEquals("Position", position);
            predicates.AddEquals("Kalenderwoche", kalenderwoche);
            predicates.AddEquals("KontoVon", kontoVon);
            predicates.AddEquals("SaKto", saKto);
            // Returns the first in-memory match, or null when none.
            return FindFirst(predicates);
        }
        #endregion
        
    }
    #endregion
}
