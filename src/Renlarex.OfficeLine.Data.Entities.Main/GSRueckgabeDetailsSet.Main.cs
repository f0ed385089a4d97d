using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This class represents a typed EntitySet of the EntitySet GSRueckgabeDetailsSet.
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.Entities.Main.GSRueckgabeDetailsItem" />
    /// <seealso cref="Renlarex.OfficeLine.Data.EntitySet" />
    [Serializable]
    public class GSRueckgabeDetailsSet : EntitySet<GSRueckgabeDetailsItem>
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSRueckgabeDetailsSet class.
        /// </summary>
        public GSRueckgabeDetailsSet()
        {
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets the type of the GSRueckgabeDetailsItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSRueckgabeDetailsItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must stay in step with the generic argument GSRueckgabeDetailsItem.
                return typeof(GSRueckgabeDetailsItem);
            }
        }

        #endregion

        #region Fetch Functions

        /// <summary>
        /// Fetch a GSRueckgabeDetailsSet.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <returns>A GSRueckgabeDetailsSet instance.</returns>
        public static GSRueckgabeDetailsSet Fetch(IEntityAdapter adapter)
        {
            // Reads committed data only.
            return GSRueckgabeDetailsSet.Fetch(adapter, false);
        }

        /// <summary>
        /// Fetch a GSRueckgabeDetailsSet.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <returns>A GSRueckgabeDetailsSet instance.</returns>
        public static GSRueckgabeDetailsSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            // No clause is added, so this loads the rows of every Mandant, not just one company.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return GSRueckgabeDetailsSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a GSRueckgabeDetailsSet with the precomputed QueryParameterList.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="parameters">A precomputed QueryParameterList.</param>
        /// <returns>The <see cref="GSRueckgabeDetailsSet"/>.</returns>
        public static GSRueckgabeDetailsSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every set fetch overload funnels through this call.
            return adapter.Fetch<GSRueckgabeDetailsSet>(parameters);
        }
        #endregion

        #region Find a GSRueckgabeDetailsItem in GSRueckgabeDetailsSet

        /// <summary>
        /// Find the <see cref="GSRueckgabeDetailsItem"/> with the specified record identifier in the Set.
        /// </summary>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="rueckgabeGrund">The RueckgabeGrund.</param>
        /// <returns>A new instance of the GSRueckgabeDetailsItem, or null if no matching record has been found.</returns>
        public GSRueckgabeDetailsItem FindItem(System.Int32  mandant, System.String  rueckgabeGrund)
        {
            // Mandant is compared as Int32 here, matching the item's key type.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();
            conditions.AddEquals("Mandant", mandant);
            conditions.AddEquals("RueckgabeGrund", rueckgabeGrund);
            // Searches only the rows already loaded and returns null when none matches.
            return FindFirst(conditions);
        }
        #endregion
    }
}
