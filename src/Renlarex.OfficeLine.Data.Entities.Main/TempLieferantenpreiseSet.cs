/*
 * Holds TempLieferantenpreiseItem rows for one Mandant, loaded through an adapter, and finds a
 * single row among them. Fetch goes from a short Mandant value through a QueryParameterList to
 * adapter.Fetch. FindItem searches this set by Kto, ConnID and Mandant.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class TempLieferantenpreiseSet : EntitySet<TempLieferantenpreiseItem>
    {
        #region Constructors

        public TempLieferantenpreiseSet() {}

        #endregion

        #region Properties

        public override Type EntityType
        {
            get { return typeof (TempLieferantenpreiseItem); }
        }

        #endregion

        #region Static Methods

        public static TempLieferantenpreiseSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static TempLieferantenpreiseSet Fetch(IEntityAdapter adapter, short mandant, 
            bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;

            // The Mandant clause is the only filter, so each set fetched this way covers one
            // Mandant value.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static TempLieferantenpreiseSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<TempLieferantenpreiseSet>(parameters);
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Mandant is part of the match even though Fetch already filters on it. This matters when
        /// the set was filled through the QueryParameterList overload without that clause.
        /// </summary>
        public TempLieferantenpreiseItem FindItem(string kto, int connID, short mandant)
        {
            var properties = new PredicatePropertyCollection();
            properties.AddEquals("Kto", kto);
            properties.AddEquals("ConnID", connID);
            properties.AddEquals("Mandant", mandant);
            
            return FindFirst(properties);
        }

        #endregion
    }
}
