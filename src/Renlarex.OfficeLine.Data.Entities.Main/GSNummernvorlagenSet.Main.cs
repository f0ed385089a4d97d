using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This class represents a typed EntitySet of the EntitySet GSNummernvorlagenSet.
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.Entities.Main.GSNummernvorlagenItem" />
    /// <seealso cref="Renlarex.OfficeLine.Data.EntitySet" />
    [Serializable]
    public class GSNummernvorlagenSet : EntitySet<GSNummernvorlagenItem>
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSNummernvorlagenSet class.
        /// </summary>
        public GSNummernvorlagenSet()
        {
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets the type of the GSNummernvorlagenItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSNummernvorlagenItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must stay in step with the generic argument GSNummernvorlagenItem, otherwise
                // items created by type would not fit the set.
                return typeof(GSNummernvorlagenItem);
            }
        }

        #endregion

        #region Fetch Functions

        /// <summary>
        /// Fetch a GSNummernvorlagenSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>A GSNummernvorlagenSet instance.</returns>
        public static GSNummernvorlagenSet Fetch(IEntityAdapter adapter, System.Int16  mandant)
        {
            // Defaults to reading committed data only.
            return GSNummernvorlagenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetch a GSNummernvorlagenSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <returns>A GSNummernvorlagenSet instance.</returns>
        public static GSNummernvorlagenSet Fetch(IEntityAdapter adapter, System.Int16  mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters on the company only, so every template of that Mandant is loaded regardless
            // of Art.
            parameters.AddClauseParameter("Mandant", mandant);
            return GSNummernvorlagenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a GSNummernvorlagenSet with the precomputed QueryParameterList.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="parameters">A precomputed QueryParameterList.</param>
        /// <returns>The <see cref="GSNummernvorlagenSet"/>.</returns>
        public static GSNummernvorlagenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every set fetch overload funnels through this call.
            return adapter.Fetch<GSNummernvorlagenSet>(parameters);
        }
        #endregion

        #region Find a GSNummernvorlagenItem in GSNummernvorlagenSet

        /// <summary>
        /// Find the <see cref="GSNummernvorlagenItem"/> with the specified record identifier in the Set.
        /// </summary>
        /// <param name="vorlage">The Vorlage.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>A new instance of the GSNummernvorlagenItem, or null if no matching record has been found.</returns>
        public GSNummernvorlagenItem FindItem(System.String  vorlage, System.Int16  mandant)
        {
            // Vorlage and Mandant together form the key; both must match for an item to be
            // returned.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();
            conditions.AddEquals("Vorlage", vorlage);
            conditions.AddEquals("Mandant", mandant);
            // Looks only among the rows already loaded into the set and returns null when none
            // matches.
            return FindFirst(conditions);
        }
        #endregion
    }
}
