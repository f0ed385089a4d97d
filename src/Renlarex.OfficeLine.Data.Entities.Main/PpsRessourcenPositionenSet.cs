/*
 * Loads PpsRessourcenPositionenItem rows through an IEntityAdapter, either by Mandant or by a
 * caller's QueryParameterList, and picks one item from a loaded set. The Mandant overloads build a
 * QueryParameterList and chain to the overload that calls adapter.Fetch, and the short overload
 * passes false for uncommittedSnapshot. FindItem then asks FindFirst for an item matching Mandant
 * and BelPosID.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable()]
    public class PpsRessourcenPositionenSet : EntitySet<PpsRessourcenPositionenItem>
    {
        public override Type EntityType => typeof(PpsRessourcenPositionenItem);

        public static PpsRessourcenPositionenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        public static PpsRessourcenPositionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // "Mandant" is the only clause parameter here, and it must match the item's field name
            // for that column.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static PpsRessourcenPositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsRessourcenPositionenSet>(parameters);
        }

        public PpsRessourcenPositionenItem FindItem(short mandant, int belPosID)
        {
            var predicate = new PredicatePropertyCollection();
            predicate.AddEquals("Mandant", mandant);
            predicate.AddEquals("BelPosID", belPosID);
            return FindFirst(predicate);
        }
    }
}
