/*
 * Loads collections of DruckprozesseBelegartenItem records through an IEntityAdapter and finds one
 * loaded record by its three-part key. Unlike the TAN-keyed sets, it offers no Fetch filtered by a
 * parent key, so callers who need a filter pass their own QueryParameterList.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using System;

    [Serializable]
    public class DruckprozesseBelegartenSet : EntitySet<DruckprozesseBelegartenItem>
    {
        public DruckprozesseBelegartenSet()
        {
        }

        public override Type EntityType
        {
            get
            {
                return typeof(DruckprozesseBelegartenItem);
            }
        }

        public static DruckprozesseBelegartenSet Fetch(IEntityAdapter adapter)
        {
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameter is added, so the query is unfiltered and only uncommittedSnapshot is
        /// set.
        /// </summary>
        public static DruckprozesseBelegartenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        public static DruckprozesseBelegartenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<DruckprozesseBelegartenSet>(parameters);
        }

        /// <summary>
        /// A single field lookup cannot express the composite key. Three equality predicates are
        /// collected instead, and FindFirst applies them together to the records in this set.
        /// </summary>
        public DruckprozesseBelegartenItem FindItem(int druckprozess, short typ, string belegkennzeichen)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("Druckprozess", druckprozess);
            predicates.AddEquals("Typ", typ);
            predicates.AddEquals("Belegkennzeichen", belegkennzeichen);
            return this.FindFirst(predicates);
        }
    }
}
