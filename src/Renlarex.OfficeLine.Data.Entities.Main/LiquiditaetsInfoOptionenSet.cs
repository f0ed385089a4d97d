namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value collection containing LiquiditaetsInfoOptionenItem objects.</summary>
    [Serializable]
    public class LiquiditaetsInfoOptionenSet : EntitySet<LiquiditaetsInfoOptionenItem>
    {
        /// <summary>The type for this item as referenced in the data dictionary directory.</summary>
        /// <returns>Returns the type instance.</returns>
        public override Type EntityType
        {
            // This must match the item's EntityType so that the set and the item describe the same
            // entity.
            get { return typeof(LiquiditaetsInfoOptionenItem); }
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoOptionenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Without a snapshot flag, a set fetch never sees rows that are not yet committed.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoOptionenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Mandant" has to equal LiquiditaetsInfoOptionenItem.MandantFieldID;
            // renaming one without the other leaves the filter pointing at a field that does not
            // exist.
            parameters.AddClauseParameter("Mandant", mandant);

            // The only filter is the client (Mandant), so the set holds every Typ and Schluessel
            // of that client.
            return Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoOptionenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Set fetches go through the same adapter path as single items.
            return adapter.Fetch<LiquiditaetsInfoOptionenSet>(parameters);
        }

        /// <summary>Detect items containing the specified values.</summary>
        /// <param name="typ">Contains the primary key.</param>
        /// <param name="schluessel">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns an instance identified by the specified keys, otherwise null.</returns>
        public LiquiditaetsInfoOptionenItem FindItem(short typ, string schluessel, short mandant)
        {
            // This searches only the items already loaded in this set; it sends no query to the
            // database.
            PredicatePropertyCollection properties = new PredicatePropertyCollection();

            // The field names here are literals and must stay equal to the item's field ID
            // constants.
            properties.AddEquals("Typ", typ);
            properties.AddEquals("Schluessel", schluessel);
            properties.AddEquals("Mandant", mandant);

            // FindFirst returns the first match. The "as" cast gives null both when nothing
            // matches and when the found object is of another type.
            return base.FindFirst(properties);
        }
    }
}
