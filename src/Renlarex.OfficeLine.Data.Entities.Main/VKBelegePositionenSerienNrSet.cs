namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities;
    using EC = Renlarex.Core.ComponentModel;

    /// <summary>
    /// <see cref="EntityCollection{T}" /> implementation, containing
    /// <see cref="VKBelegePositionenSerienNrItem" /> items.
    /// </summary>
    [Serializable]
    public class VKBelegePositionenSerienNrSet : EntitySet<VKBelegePositionenSerienNrItem>
    {
        /// <overloads>Initializes a new set.</overloads>
        /// <summary>
        /// Initializes a new empty set.
        /// </summary>
        public VKBelegePositionenSerienNrSet()
            : base()
        {
        }

        /// <summary>
        /// Gets the entity item type for this set.
        /// </summary>
        /// <value>
        /// <see cref="Type" />: Type of VKBelegePositionenSerienNrItem.
        /// </value>
        public override Type EntityType
        {
            // EntityType must name the item type; the base set relies on it to know which entity
            // type the collection holds and fetches.
            get { return typeof(VKBelegePositionenSerienNrItem); }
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
        public static VKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant)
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
        public static VKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, Int16 mandant, Boolean uncommittedSnapshot)
        {
            // Only the Mandant clause is added, so the result holds every serial number row of
            // that company.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The field name is written as a literal here; it must stay identical to the Mandant
            // field name of the item class, or the clause will not match.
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
        public static VKBelegePositionenSerienNrSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The adapter builds and fills the set; the static overloads above all end here.
            return adapter.Fetch<VKBelegePositionenSerienNrSet>(parameters);
        }

        /// <summary>
        /// Finds a entity item by the given primary key values.
        /// </summary>
        /// <param name="belPosID">The BelPosID.</param>
        /// <param name="belPosStID">The BelPosStID.</param>
        /// <param name="platzID">The PlatzID.</param>
        /// <param name="seriennummer">The Seriennummer.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>The found entity item, or <c>null</c>.</returns>
        public VKBelegePositionenSerienNrItem FindItem(Int32 belPosID, Int32 belPosStID, Int32 platzID, string seriennummer, Int16 mandant)
        {
            // All five key parts are matched in memory against items already in this set; no
            // database call is made.
            EC::PredicatePropertyCollection predicates = new EC::PredicatePropertyCollection();
            predicates.AddEquals("BelPosID", belPosID);
            predicates.AddEquals("BelPosStID", belPosStID);
            predicates.AddEquals("PlatzID", platzID);
            // Seriennummer is compared as a string, so a null or differently cased value finds
            // nothing unless an item holds exactly that value.
            predicates.AddEquals("Seriennummer", seriennummer);
            predicates.AddEquals("Mandant", mandant);
            // FindFirst returns the first match only; with a full key at most one item should
            // match, and null means none is loaded.
            return FindFirst(predicates);
        }
    }
}
