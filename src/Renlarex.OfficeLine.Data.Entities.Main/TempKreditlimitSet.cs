/*
 * Holds a collection of TempKreditlimitItem rows and loads them per Mandant through an adapter.
 * The Fetch overloads chain from a Mandant value to a QueryParameterList to adapter.Fetch.
 * FindItem then picks one item by its five key fields.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class TempKreditlimitSet : EntitySet<TempKreditlimitItem>
    {
        #region Constructors

        public TempKreditlimitSet() {}

        #endregion

        #region Properties

        public override Type EntityType
        {
            get { return typeof (TempKreditlimitItem); }
        }

        #endregion

        #region Static Methods

        public static TempKreditlimitSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static TempKreditlimitSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // The literal "Mandant" equals TempKreditlimitItem.MandantFieldID, and the value is a
            // short like the item's Mandant field, so both must stay in step.
            parameters.AddClauseParameter("Mandant", mandant);

            return Fetch(adapter, parameters);
        }

        public static TempKreditlimitSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempKreditlimitSet>(parameters);
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Takes no adapter and builds only equality predicates on the five key names. It searches
        /// this set instance through FindFirst instead of an adapter query.
        /// </summary>
        public TempKreditlimitItem FindItem(string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            var properties = new PredicatePropertyCollection();
            properties.AddEquals("Matchcode", matchcode);
            properties.AddEquals("Kto", kto);
            properties.AddEquals("WKz", wKz);
            properties.AddEquals("WKzKK", wKzKK);
            properties.AddEquals("ConnID", connID);
            
            return FindFirst(properties);
        }

        #endregion
    }
}
