/*
 * Holds IVBelegePosZugangskennungItem rows fetched through the adapter. Rows can be loaded by
 * Mandant alone, by Mandant with ZaehllisteID and Position, or by any parameter list. FindItem
 * then picks one row out of the set by its full five-part key.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using Renlarex.Core;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    
    /// <summary>
    /// 	Special EntitySet object for the entity "IVBelegePosZugangskennung".
    /// </summary>
    [Serializable()]
    public class IVBelegePosZugangskennungSet : EntitySet<IVBelegePosZugangskennungItem> {

        public IVBelegePosZugangskennungSet() {
        }
        /// <summary>
        /// Reports the item type, matching the item class.
        /// </summary>
        public override Type EntityType {
            get { return typeof(IVBelegePosZugangskennungItem); }
        }

        #region Entity Facade
        
        /// <summary>
        /// This is shorthand for the Mandant fetch with the snapshot flag off.
        /// </summary>
        public static IVBelegePosZugangskennungSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }
        
        /// <summary>
        /// A single Mandant clause loads every row for that Mandant.
        /// </summary>
        public static IVBelegePosZugangskennungSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	// This literal equals the item's MandantFieldID value but is not bound to the
        	// constant.
        	parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
        
        /// <summary>
        /// All set fetches end here, the only call into the adapter.
        /// </summary>
        public static IVBelegePosZugangskennungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<IVBelegePosZugangskennungSet>(parameters);
        }

        /// <summary>
        /// Matches all five key fields with equality predicates through FindFirst and takes no
        /// adapter. The field names are literals that mirror the item's constants.
        /// </summary>
        public IVBelegePosZugangskennungItem FindItem(int zaehllisteID, int position, int bestandsID, int iVBestandsID, short mandant) {
        	PredicatePropertyCollection filterProperties = new PredicatePropertyCollection();
        	filterProperties.AddEquals("ZaehllisteID", zaehllisteID);
        	filterProperties.AddEquals("Position", position);
        	filterProperties.AddEquals("BestandsID", bestandsID);
        	filterProperties.AddEquals("IVBestandsID", iVBestandsID);
        	filterProperties.AddEquals("Mandant", mandant);
            return this.FindFirst(filterProperties);
        }
        
        /// <summary>
        /// Adds three clauses and no BestandsID or IVBestandsID clause, so one call can load
        /// several rows that share a ZaehllisteID and Position. For example, Mandant 1,
        /// ZaehllisteID 5 and Position 3 match every row with those three values. This overload has
        /// no default for the snapshot flag, so callers must pass it.
        /// </summary>
        public static IVBelegePosZugangskennungSet Fetch(IEntityAdapter adapter, short mandant, int zaehllisteID, int position, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
        	parameters.AddClauseParameter("Mandant", mandant);
        	parameters.AddClauseParameter("ZaehllisteID", zaehllisteID);
        	parameters.AddClauseParameter("Position", position);
            return Fetch(adapter, parameters);
        }
        #endregion Entity Facade
    }
}
