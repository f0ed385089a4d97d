namespace Renlarex.OfficeLine.Data.Entities.Main {
    #region Using Directives
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.Core.ComponentModel;
    #endregion

    
    #region TempLiquiditaetsInfoKontenSet Class
    /// <summary>
    /// Represents a set of TempLiquiditaetsInfoKontenItem instances.
    /// </summary>
    [Serializable()]
    public class TempLiquiditaetsInfoKontenSet : EntitySet<TempLiquiditaetsInfoKontenItem> {
        
        #region Constructors
        /// <summary>
        /// Default Construction
        /// </summary>
        public TempLiquiditaetsInfoKontenSet() : base() { }
        #endregion
        #region Overridden Properties
        /// <summary>
        /// Gets the <see cref="Type"/> of this <see cref="TempLiquiditaetsInfoKontenSet"/>.
        /// </summary>
        public override Type EntityType { get { return typeof(TempLiquiditaetsInfoKontenItem); } }
        #endregion
        #region Static Methods
        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoKontenItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoKontenSet Fetch(IEntityAdapter adapter) {
            // With no filter, every row in the table is loaded, for all ConnID values.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoKontenItem"/> objects.
        /// </summary>
        /// <param name="adapter">An initialized <see cref="IEntityAdapter"/></param>
        /// <param name="uncommittedSnapshot">Retrieve an uncommitted copy of the contents of the set. Retrieves a copy of the committed data if false.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoKontenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot) {
            // The parameter list carries only the snapshot flag, so no filtering is done.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Loads all <see cref="TempLiquiditaetsInfoKontenItem"/> objects, filtered according to the specified parameters.
        /// </summary>
        /// <param name='adapter'>An initialized <see cref="IEntityAdapter"/></param>
        /// <param name='parameters'>The <see cref="QueryParameterList"/> to load items with.</param>
        /// <returns>An instance of <see cref="TempLiquiditaetsInfoKontenSet"/>.</returns>
        public static TempLiquiditaetsInfoKontenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The set type decides which entity the adapter loads.
            return adapter.Fetch<TempLiquiditaetsInfoKontenSet>(parameters);
        }
        #endregion
        
        #region Find and Filter
        
        /// <summary>
        /// Retrieves the TempLiquiditaetsInfoKontenItem in this TempLiquiditaetsInfoKontenSet matching the specified values.
        /// </summary>
        /// <param name="connID">Property value to match</param><param name="typ">Property value to match</param><param name="schluessel">Property value to match</param>
        /// <returns>The <see cref="TempLiquiditaetsInfoKontenItem"/> instance matching the specified arguments. null if no matches are found.</returns>
        public TempLiquiditaetsInfoKontenItem FindItem(int connID, System.Int16 typ, string schluessel) {
            // Searches only items already in this set, without a database query.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("ConnID", connID);
            predicates.AddEquals("Typ", typ);
            predicates.AddEquals("Schluessel", schluessel);
            // FindFirst returns the first match, or null when none; if duplicates exist, any later
            // ones are ignored.
            return FindFirst(predicates);
        }
        #endregion
        
    }
    #endregion
}
