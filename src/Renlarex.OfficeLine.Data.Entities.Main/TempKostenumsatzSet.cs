/*
 * Holds a collection of TempKostenumsatzItem entities. The static Fetch overloads load a set from
 * an IEntityAdapter, filtered either by Mandant or by a caller-built parameter list. FindItem
 * searches the items already in the set by the ten identity values and makes no adapter call.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    
    /// <summary>
    /// TempKostenumsatz data entity set class.
    /// </summary>
    [Serializable()]
    public class TempKostenumsatzSet : EntitySet<TempKostenumsatzItem>
    {
        #region Properties

        /// <summary>
        /// Gets the EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                // This reports the item type, not the set type, matching the item's own
                // EntityType.
                return typeof(TempKostenumsatzItem);
            }
        }

        #endregion Properties

        #region Methods

        #region Constructors

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKostenumsatzSet()
        {
        }

        #endregion Constructors

        /// <summary>
        /// Fetches the existing TempKostenumsatzSet instance.
        /// </summary>
        public static TempKostenumsatzSet Fetch(IEntityAdapter adapter, short mandant)
        {
            // For example, Fetch(adapter, 2) becomes Fetch(adapter, 2, false), which sends the
            // single clause Mandant = 2.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches the existing TempKostenumsatzSet instance.
        /// </summary>
        public static TempKostenumsatzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // This uses the literal "Mandant" rather than TempKostenumsatzItem.MandantFieldID. The
            // two strings are equal and must stay equal for the clause to name the same field.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches the existing TempKostenumsatzSet instance.
        /// </summary>
        public static TempKostenumsatzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Both Mandant overloads end here, and this is the only place the set calls the
            // adapter.
            return adapter.Fetch<TempKostenumsatzSet>(parameters);
        }

        /// <summary>
        /// Searches the item with given parameters within this set.
        /// </summary>
        public TempKostenumsatzItem FindItem(string kstStelle, string saKto, int periode, short planung, short kstTyp, short mandant, short journal, int connID, short taskID, short ebene)
        {
            // The predicate names are literals matching the item's property names. All ten
            // equality conditions go into one collection, which is handed whole to the base
            // FindFirst.
            PredicatePropertyCollection predicate = new PredicatePropertyCollection();
            predicate.AddEquals("KstStelle", kstStelle);
            predicate.AddEquals("SaKto", saKto);
            predicate.AddEquals("Periode", periode);
            predicate.AddEquals("Planung", planung);
            predicate.AddEquals("KstTyp", kstTyp);
            predicate.AddEquals("Mandant", mandant);
            predicate.AddEquals("Journal", journal);
            predicate.AddEquals("ConnID", connID);
            predicate.AddEquals("TaskID", taskID);
            predicate.AddEquals("Ebene", ebene);
            return FindFirst(predicate);
        }

        #endregion Methods
    }
}
