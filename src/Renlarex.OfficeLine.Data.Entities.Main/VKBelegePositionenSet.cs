namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using EC = Renlarex.Core.ComponentModel;

    /// <summary>
    /// <see cref="EntityCollection{T}" /> implementation, containing
    /// <see cref="VKBelegePositionenItem" /> items.
    /// </summary>
    [Serializable]
    public class VKBelegePositionenSet : EntitySet<VKBelegePositionenItem>
    {
        /// <overloads>Initializes a new set.</overloads>
        /// <summary>
        /// Initializes a new empty set.
        /// </summary>
        public VKBelegePositionenSet()
            : base()
        {
        }

        /// <summary>
        /// Gets the entity item type for this set.
        /// </summary>
        /// <value>
        /// <see cref="Type" />: Type of VKBelegePositionenItem.
        /// </value>
        public override Type EntityType
        {
            // EntityType must name the item type so the base set knows which entities it holds and
            // fetches.
            get { return typeof(VKBelegePositionenItem); }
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
        public static VKBelegePositionenSet Fetch(IEntityAdapter adapter, Int16 mandant)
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
        public static VKBelegePositionenSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            // Only Mandant is filtered, so all line items of the company are loaded at once, which
            // can be large.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Mandant" must match the item's field name or the filter will not apply.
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
        public static VKBelegePositionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<VKBelegePositionenSet>(parameters);
        }

        /// <summary>
        /// Finds a entity item by the given primary key values.
        /// </summary>
        /// <param name="belPosID">The BelPosID.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>The found entity item, or <c>null</c>.</returns>
        public VKBelegePositionenItem FindItem(Int32 belPosID, Int16 mandant)
        {
            // The search runs over items already loaded into this set, not against the database.
            EC::PredicatePropertyCollection predicates = new EC::PredicatePropertyCollection();
            predicates.AddEquals("BelPosID", belPosID);
            predicates.AddEquals("Mandant", mandant);
            // Returns null when no loaded item has both BelPosID and Mandant equal to the given
            // values.
            return FindFirst(predicates);
        }
    }
}
