/*
 * Holds IVBelegeItem rows loaded through the adapter, by Mandant or by any parameter list.
 * FindItem picks one row by Jahr, Mandant and ZaehllisteID.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntitySet object for the entity "IVBelege".
    /// </summary>
    [Serializable()]
    public class IVBelegeSet : EntitySet<IVBelegeItem> {

        public IVBelegeSet() {
        }
        /// <summary>
        /// Reports IVBelegeItem, the element type, rather than the set type.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegeItem); }
        }

        #region Entity Facade
        
        /// <summary>
        /// This is shorthand for the Mandant fetch with the snapshot flag off.
        /// </summary>
        public static IVBelegeSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }
        
        /// <summary>
        /// Sets the snapshot flag and adds a single Mandant clause, so all rows for that Mandant
        /// are loaded.
        /// </summary>
        public static IVBelegeSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	// This literal name is not tied to any constant and must match the entity's field name
        	// by hand.
        	parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only overload that calls the adapter.
        /// </summary>
        public static IVBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<IVBelegeSet>(parameters);
        }

        /// <summary>
        /// Builds equality predicates on Jahr, Mandant and ZaehllisteID and returns what FindFirst
        /// yields for this set. The field names are literals.
        /// </summary>
        public IVBelegeItem FindItem(short jahr, short mandant, int zaehllisteID) {
        	PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
        	filterProperties.AddEquals("Jahr", jahr);
        	filterProperties.AddEquals("Mandant", mandant);
        	filterProperties.AddEquals("ZaehllisteID", zaehllisteID);
            return this.FindFirst(filterProperties);
        }
        #endregion Entity Facade
    }
}
