namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value collection containing LiquiditaetsInfoItem objects.</summary>
    [Serializable]
    public class LiquiditaetsInfoSet : EntitySet<LiquiditaetsInfoItem>
    {
        /// <summary>The type for this item as referenced in the data dictionary directory.</summary>
        /// <returns>Returns the type instance.</returns>
        public override Type EntityType
        {
            // This must match the item's EntityType so that the set and the item describe the same
            // entity.
            get { return typeof(LiquiditaetsInfoItem); }
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Without a snapshot flag, a set fetch never sees rows that are not yet committed.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Mandant" must equal the item's MandantFieldID. The filter is on the
            // client only, so every week of that client is loaded.
            parameters.AddClauseParameter("Mandant", mandant);

            return Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Set fetches go through the same adapter path as single items.
            return adapter.Fetch<LiquiditaetsInfoSet>(parameters);
        }

        /// <summary>Detect items containing the specified values.</summary>
        /// <param name="woche">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns an instance identified by the specified keys, otherwise null.</returns>
        public LiquiditaetsInfoItem FindItem(int woche, short mandant)
        {
            // This searches only the items already loaded in this set; it sends no query to the
            // database.
            PredicatePropertyCollection properties = new PredicatePropertyCollection();

            // Woche is passed as an int, the same type as the Woche property.
            properties.AddEquals("Woche", woche);
            properties.AddEquals("Mandant", mandant);

            // FindFirst returns the first match; the "as" cast gives null when the week is not in
            // the set.
            return base.FindFirst(properties);
        }
    }
}
