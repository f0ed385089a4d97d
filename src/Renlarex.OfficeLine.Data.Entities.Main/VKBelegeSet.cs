namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using EC = Renlarex.Core.ComponentModel;

    /// <summary>
    /// <see cref="EntityCollection{T}" /> implementation, containing
    /// <see cref="VKBelegeItem" /> items.
    /// </summary>
    [Serializable]
    public class VKBelegeSet : EntitySet<VKBelegeItem>
    {
        /// <overloads>Initializes a new set.</overloads>
        /// <summary>
        /// Initializes a new empty set.
        /// </summary>
        public VKBelegeSet()
            : base()
        {
        }

        /// <summary>
        /// Gets the entity item type for this set.
        /// </summary>
        /// <value>
        /// <see cref="Type" />: Type of VKBelegeItem.
        /// </value>
        public override Type EntityType
        {
            // EntityType must name the item type so the base set knows which entities it holds and
            // fetches.
            get { return typeof(VKBelegeItem); }
        }

        /// <summary>
        /// Fetches a new strongly-typed entity collection consisting of all existing
        /// entities.
        /// </summary>
        /// <param name="adapter">
        /// The adapter to use for retrieving entities.
        /// </param>
        /// <param name="mandant">The mandant.</param>
        /// <returns>A collection containing all existing entities.</returns>
        public static VKBelegeSet Fetch(IEntityAdapter adapter, Int16 mandant)
        {
            // Defaults to a ReadCommitted read; pass true through the three-argument overload for
            // UncommittedSnapshot.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity collection consisting of all existing entities.
        /// Optionally UncommittedSnapshot isolation level can be used (default is ReadCommitted).
        /// </summary>
        /// <param name="adapter">
        /// The adapter to use for retrieving entities.
        /// </param>
        /// <param name="mandant">The mandant.</param>
        /// <param name="uncommittedSnapshot">If <c>true</c>, UncommittedSnapshot will be used.</param>
        /// <returns>A collection containing all existing entities.</returns>
        public static VKBelegeSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Only Mandant is filtered, so every document header of the company is loaded.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity collection consisting of all entities
        /// which match the given parameters.
        /// </summary>
        /// <param name="adapter">The adapter to use to retrieve entities.</param>
        /// <param name="parameters">The parameters which should be used for retrieving entities.</param>
        /// <returns>A collection containing all found entities.</returns>
        public static VKBelegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All overloads end here; the adapter creates and fills the set.
            return adapter.Fetch<VKBelegeSet>(parameters);
        }

        /// <summary>
        /// Finds a entity item by the given primary key values.
        /// </summary>
        /// <param name="belID">The BelID.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>The found entity item, or <c>null</c>.</returns>
        public VKBelegeItem FindItem(Int32 belID, Int16 mandant)
        {
            // Matches BelID and Mandant among items already in this set; nothing is read from the
            // database.
            EC::PredicatePropertyCollection predicates = new EC::PredicatePropertyCollection();
            predicates.AddEquals("BelID", belID);
            predicates.AddEquals("Mandant", mandant);
            // Returns the first match or null when no loaded header carries this key.
            return FindFirst(predicates);
        }
    }
}
