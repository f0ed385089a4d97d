/*
 * Holds IVKorrekturenItem rows loaded through the adapter, by Mandant or by any parameter list.
 * FindItem selects one by KorrekturID and Mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntitySet object for the entity "IVKorrekturen".
    /// </summary>
    [Serializable()]
    public class IVKorrekturenSet : EntitySet<IVKorrekturenItem> {

        public IVKorrekturenSet() {
        }
        /// <summary>
        /// Reports the item type, matching the item class.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVKorrekturenItem); }
        }

        #region Entity Facade
        
        /// <summary>
        /// This is shorthand for the Mandant fetch with the snapshot flag off.
        /// </summary>
        public static IVKorrekturenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }
        
        /// <summary>
        /// Sets the snapshot flag and adds only a Mandant clause, so the set receives every
        /// correction row for that Mandant.
        /// </summary>
        public static IVKorrekturenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	// This literal matches the item's MandantFieldID value but is not linked to the
        	// constant.
        	parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only overload that calls the adapter.
        /// </summary>
        public static IVKorrekturenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<IVKorrekturenSet>(parameters);
        }

        /// <summary>
        /// Builds two equality predicates from the key parts and returns what FindFirst yields for
        /// this set. It takes no adapter, and its field names are literals that mirror the item's
        /// constants.
        /// </summary>
        public IVKorrekturenItem FindItem(int korrekturID, short mandant) {
        	PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
        	filterProperties.AddEquals("KorrekturID", korrekturID);
        	filterProperties.AddEquals("Mandant", mandant);
            return this.FindFirst(filterProperties);
        }
        #endregion Entity Facade
    }
}
