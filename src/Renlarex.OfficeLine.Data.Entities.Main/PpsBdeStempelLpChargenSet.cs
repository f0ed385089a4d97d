using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Represents a set of PpsBdeStempelLpChargenItem objects
    /// </summary>
    [Serializable()] 
    public class PpsBdeStempelLpChargenSet : EntitySet<PpsBdeStempelLpChargenItem>
    {

        /// <summary>
        /// Initializes a new instance of the PpsBdeStempelLpChargenSet class
        /// </summary>
        public PpsBdeStempelLpChargenSet() : base() {}

        /// <summary>
        /// Gets the <see cref="System.Type"/> of the underlying <see cref="IEntity"/>
        /// </summary>
        public override Type EntityType
        {
            // This names the item type that the set holds for the adapter.
            get { return typeof(PpsBdeStempelLpChargenItem); }
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeStempelLpChargenSet"/>
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the set.</param>
        /// <param name="mandant">The mandant.</param>
        public static PpsBdeStempelLpChargenSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            // This fetches every row for the Mandant, with a committed read.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches a <see cref="PpsBdeStempelLpChargenSet"/>
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the set.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">Uses an uncommitted dirty read if supported</param>
        public static PpsBdeStempelLpChargenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // A string literal is used here instead of the item's field constant. It has to match
            // "Mandant" exactly.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpChargenSet"/> using a given data adapter with the specified keys
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the set.</param>
        /// <param name="parameters">The query parameters (i.e. keys).</param>
        public static PpsBdeStempelLpChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds the whole set from these parameters.
            return adapter.Fetch<PpsBdeStempelLpChargenSet>(parameters);
        }

        /// <summary>
        /// Finds an item within the collection given the specified keys.
        /// </summary>
        public PpsBdeStempelLpChargenItem FindItem(Int32 stempelId, Int16 artIndex, Int32 platzId, String charge, Int16 mandant, Int16 chargeIndex)
        {
            // The names below are literals. They must match the item's field IDs, or FindFirst
            // never matches.
            PredicatePropertyCollection predicate = new PredicatePropertyCollection();
            predicate.AddEquals("StempelId", stempelId);
            predicate.AddEquals("ArtIndex", artIndex);
            predicate.AddEquals("PlatzId", platzId);
            predicate.AddEquals("Charge", charge);
            predicate.AddEquals("Mandant", mandant);
            predicate.AddEquals("ChargeIndex", chargeIndex);
            // This searches only items already loaded in the set, with no database query. It
            // returns the first match, which is null-handled by FindFirst.
            return (FindFirst(predicate));
        }
        /// <summary>
        /// Fetches an existing <see cref="PpsBdeStempelLpChargenSet"/> using a given data adapter with the specified keys
        /// </summary>
        /// <param name="adapter">The <see cref="IEntityAdapter"/> from which to fetch the set.</param>
        /// <param name="stempelId">The stempelId.</param>
        /// <param name="artIndex">The artIndex.</param>
        /// <param name="platzId">The platzId.</param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">Uses an uncommitted dirty read if supported</param>
        public static PpsBdeStempelLpChargenSet Fetch(IEntityAdapter adapter, Int32 stempelId, Int16 artIndex, Int32 platzId, Int16 mandant, bool uncommittedSnapshot)
        {
            // Charge and ChargeIndex are left out, so this returns every batch row for one stempel
            // storage place. It is used by PpsBdeStempelLpItem to load its children.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("StempelId", stempelId);
            parameters.AddClauseParameter("ArtIndex", artIndex);
            parameters.AddClauseParameter("PlatzId", platzId);
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }
    }
}
