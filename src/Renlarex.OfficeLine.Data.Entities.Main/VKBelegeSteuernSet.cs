namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using EC = Renlarex.Core.ComponentModel;

    /// <summary>
    /// <see cref="EntityCollection{T}" /> implementation, containing
    /// <see cref="VKBelegeSteuernItem" /> items.
    /// </summary>
    [Serializable]
    public class VKBelegeSteuernSet : EntitySet<VKBelegeSteuernItem>
    {
        /// <overloads>Initializes a new set.</overloads>
        /// <summary>
        /// Initializes a new empty set.
        /// </summary>
        public VKBelegeSteuernSet()
            : base()
        {
        }

        /// <summary>
        /// Gets the entity item type for this set.
        /// </summary>
        /// <value>
        /// <see cref="Type" />: Type of VKBelegeSteuernItem.
        /// </value>
        public override Type EntityType
        {
            // EntityType must name the item type so the base set knows which entities it holds and
            // fetches.
            get { return typeof(VKBelegeSteuernItem); }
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
        public static VKBelegeSteuernSet Fetch(IEntityAdapter adapter, Int16 mandant)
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
        public static VKBelegeSteuernSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters by the item's Mandant constant; all tax rows of the company are loaded.
            parameters.AddClauseParameter(VKBelegeSteuernItem.MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches a new strongly-typed entity collection consisting of all entities
        /// which match the given parameters.
        /// </summary>
        /// <param name="adapter">The adapter to use to retrieve entities.</param>
        /// <param name="parameters">The parameters which should be used for retrieving entities.</param>
        /// <returns>A collection containing all found entities.</returns>
        public static VKBelegeSteuernSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All overloads end here; the adapter creates and fills the set.
            return adapter.Fetch<VKBelegeSteuernSet>(parameters);
        }

        /// <summary>
        /// Finds a entity item by the given primary key values.
        /// </summary>
        /// <param name="belID">The BelID.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="steuercode">The Steuercode.</param>
        /// <returns>The found entity item, or <c>null</c>.</returns>
        public VKBelegeSteuernItem FindItem(Int32 belID, Int16 mandant, Int16 steuercode)
        {
            // Searches only items already in this set; no database call is made.
            EC::PredicatePropertyCollection predicates = new EC::PredicatePropertyCollection();
            predicates.AddEquals(VKBelegeSteuernItem.BelIDFieldID, belID);
            predicates.AddEquals(VKBelegeSteuernItem.MandantFieldID, mandant);
            predicates.AddEquals(VKBelegeSteuernItem.SteuercodeFieldID, steuercode);
            // Mandant and Steuercode are both Int16, so swapped arguments still compile but find
            // nothing; null means no match.
            return FindFirst(predicates);
        }
    }
}
