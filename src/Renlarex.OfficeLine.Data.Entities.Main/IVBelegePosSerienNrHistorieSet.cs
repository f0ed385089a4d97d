/*
 * Holds a collection of IVBelegePosSerienNrHistorieItem rows that are loaded through the adapter,
 * by Mandant or by any parameter list, and searched by full key with FindItem. All fetches end in
 * the overload that calls adapter.Fetch for the set type.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntitySet object for the entity "IVBelegePosSerienNrHistorie".
    /// </summary>
    [Serializable()]
    public class IVBelegePosSerienNrHistorieSet : EntitySet<IVBelegePosSerienNrHistorieItem> {

        public IVBelegePosSerienNrHistorieSet() {
        }
        /// <summary>
        /// Reports the item type, not the set type, matching what the item class itself returns.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosSerienNrHistorieItem); }
        }

        #region Entity Facade
        
        /// <summary>
        /// This is shorthand for the Mandant fetch with the snapshot flag off.
        /// </summary>
        public static IVBelegePosSerienNrHistorieSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }
        
        public static IVBelegePosSerienNrHistorieSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	// The literal "Mandant" equals the item's MandantFieldID constant but is not tied to
        	// it, so the two must be kept in step by hand.
        	parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// This is the only set fetch that calls the adapter, and the other overloads only build
        /// its parameter list.
        /// </summary>
        public static IVBelegePosSerienNrHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<IVBelegePosSerienNrHistorieSet>(parameters);
        }

        /// <summary>
        /// Builds four equality predicates, one per key field, and returns whatever FindFirst
        /// yields for this set. It takes no adapter. The field names are literals that match the
        /// item's FieldID constants, so a renamed constant would not follow here.
        /// </summary>
        public IVBelegePosSerienNrHistorieItem FindItem(int zaehllisteID, int position, short mandant, string seriennummer) {
        	PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
        	filterProperties.AddEquals("ZaehllisteID", zaehllisteID);
        	filterProperties.AddEquals("Position", position);
        	filterProperties.AddEquals("Mandant", mandant);
        	filterProperties.AddEquals("Seriennummer", seriennummer);
            return this.FindFirst(filterProperties);
        }
        #endregion Entity Facade
    }
}
