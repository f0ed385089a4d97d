/*
 * Holds IVBelegePosZugangKnHistorieItem rows fetched through the adapter, either by Mandant or by
 * a caller-built parameter list. FindItem matches all five key fields with FindFirst.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntitySet object for the entity "IVBelegePosZugangKnHistorie".
    /// </summary>
    [Serializable()]
    public class IVBelegePosZugangKnHistorieSet : EntitySet<IVBelegePosZugangKnHistorieItem> {

        public IVBelegePosZugangKnHistorieSet() {
        }
        /// <summary>
        /// Reports the item type, the same one the item class returns.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosZugangKnHistorieItem); }
        }

        #region Entity Facade
        
        /// <summary>
        /// This is shorthand for fetching by Mandant with the snapshot flag off.
        /// </summary>
        public static IVBelegePosZugangKnHistorieSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }
        
        /// <summary>
        /// Adds a single Mandant clause, so the set holds every matching row regardless of the
        /// other four key parts.
        /// </summary>
        public static IVBelegePosZugangKnHistorieSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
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
        public static IVBelegePosZugangKnHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<IVBelegePosZugangKnHistorieSet>(parameters);
        }

        /// <summary>
        /// Builds five equality predicates and returns what FindFirst yields for this set, with no
        /// adapter involved. The field names are literals mirroring the item's constants, so they
        /// must be updated by hand if those constants change.
        /// </summary>
        public IVBelegePosZugangKnHistorieItem FindItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
        	PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
        	filterProperties.AddEquals("ZaehllisteID", zaehllisteID);
        	filterProperties.AddEquals("Position", position);
        	filterProperties.AddEquals("BestandsID", bestandsID);
        	filterProperties.AddEquals("IVBestandsID", iVBestandsID);
        	filterProperties.AddEquals("Mandant", mandant);
            return this.FindFirst(filterProperties);
        }
        #endregion Entity Facade
    }
}
