namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value collection containing LiquiditaetsInfoPlanungKontenItem objects.</summary>
    [Serializable]
    public class LiquiditaetsInfoPlanungKontenSet : EntitySet<LiquiditaetsInfoPlanungKontenItem>
    {
        /// <summary>The type for this item as referenced in the data dictionary directory.</summary>
        /// <returns>Returns the type instance.</returns>
        public override Type EntityType
        {
            // This must match the item's EntityType so that the set and the item describe the same
            // entity.
            get { return typeof(LiquiditaetsInfoPlanungKontenItem); }
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // Without a snapshot flag, a set fetch never sees rows that are not yet committed.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>An easy fetch, filling the collection with all items of the specified mandant.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="mandant">Contains the mandant.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The literal "Mandant" must equal the item's MandantFieldID. The set gets the ranges
            // of every position of this client.
            parameters.AddClauseParameter("Mandant", mandant);

            // The set is filled through the QueryParameterList overload, the same adapter path as
            // single items.
            return Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Is the data access adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new and filled collection instance.</returns>
        public static LiquiditaetsInfoPlanungKontenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Set fetches go through the same adapter path as single items.
            return adapter.Fetch<LiquiditaetsInfoPlanungKontenSet>(parameters);
        }

        /// <summary>Detect items containing the specified values.</summary>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="kontoVon">Contains the primary key.</param>
        /// <returns>Returns an instance identified by the specified keys, otherwise null.</returns>
        public LiquiditaetsInfoPlanungKontenItem FindItem(short mandant, short zahlungsrichtung, int position, string kontoVon)
        {
            // This searches only the items already loaded in this set; it sends no query to the
            // database.
            PredicatePropertyCollection properties = new PredicatePropertyCollection();

            properties.AddEquals("Mandant", mandant);
            properties.AddEquals("Zahlungsrichtung", zahlungsrichtung);
            properties.AddEquals("Position", position);
            // KontoVon has to match exactly; an account that merely falls inside a range is not
            // found this way.
            properties.AddEquals("KontoVon", kontoVon);

            // FindFirst returns the first match; the "as" cast gives null when nothing matches.
            return base.FindFirst(properties);
        }
    }
}
