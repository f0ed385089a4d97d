/*
 * Loads and searches collections of HausbankenDItem rows: either every row of one Mandant, or the
 * rows matching an HB and Mandant pair. Each Fetch fills a QueryParameterList with key clauses and
 * hands it to the adapter. FindItem searches a set that is already loaded.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class HausbankenDSet : EntitySet<HausbankenDItem>
    {
        public override Type EntityType
        {
            get { return typeof(HausbankenDItem); }
        }


        /// <summary>
        /// Reads with uncommittedSnapshot false and filters on Mandant alone, so the set can hold
        /// many HB entries.
        /// </summary>
        static public new HausbankenDSet Fetch(IEntityAdapter adapter, System.Int16 mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        static public new HausbankenDSet Fetch(IEntityAdapter adapter, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(HausbankenDItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public new HausbankenDSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<HausbankenDSet>(parameters);
        }

        /// <summary>
        /// Searches only the items already in this set and makes no database call; the result is
        /// whatever FindFirst yields for both equality predicates.
        /// </summary>
        public HausbankenDItem FindItem(System.String hB, System.Int16 mandant)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals(HausbankenDItem.HBFieldID, hB);
            predicates.AddEquals(HausbankenDItem.MandantFieldID, mandant);
            return base.FindFirst(predicates);
        }

        /// <summary>
        /// HausbankenItem.GetRelatedHausbankenD calls this overload to load the detail rows of one
        /// bank.
        /// </summary>
        static public new HausbankenDSet Fetch(IEntityAdapter adapter, System.String hB, System.Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(HausbankenDItem.HBFieldID, hB);
            parameters.AddClauseParameter(HausbankenDItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }
    }
}
