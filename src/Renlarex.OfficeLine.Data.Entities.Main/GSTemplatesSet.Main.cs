using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This class represents a typed EntitySet of the EntitySet GSTemplatesSet.
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.Entities.Main.GSTemplatesItem" />
    [Serializable]
    public class GSTemplatesSet : EntitySet<GSTemplatesItem>
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSTemplatesSet class.
        /// </summary>
        public GSTemplatesSet()
        {
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets the type of the GSTemplatesItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSTemplatesItem"/>.</value>
        public override Type EntityType
        {
            get
            {
                // Must stay in step with the generic argument GSTemplatesItem.
                return typeof(GSTemplatesItem);
            }
        }

        #endregion

        #region Fetch Functions

        /// <summary>
        /// Fetch a GSTemplatesSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>A GSTemplatesSet instance.</returns>
        public static GSTemplatesSet Fetch(IEntityAdapter adapter, System.Int16  mandant)
        {
            // Reads committed data only.
            return GSTemplatesSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetch a GSTemplatesSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <returns>A GSTemplatesSet instance.</returns>
        public static GSTemplatesSet Fetch(IEntityAdapter adapter, System.Int16  mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Filters on company only, so templates of every HB value are loaded.
            parameters.AddClauseParameter("Mandant", mandant);
            return GSTemplatesSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a GSTemplatesSet with the precomputed QueryParameterList.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="parameters">A precomputed QueryParameterList.</param>
        /// <returns>The <see cref="GSTemplatesSet"/>.</returns>
        public static GSTemplatesSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every set fetch overload funnels through this call.
            return adapter.Fetch<GSTemplatesSet>(parameters);
        }
        #endregion


        #region Find a GSTemplatesItem in GSTemplatesSet

        /// <summary>
        /// Find the <see cref="GSTemplatesItem"/> with the specified record identifier in the Set.
        /// </summary>
        /// <param name="name">The Name.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>A new instance of the GSTemplatesItem, or null if no matching record has been found.</returns>
        public GSTemplatesItem FindItem(System.String  name, System.String  hB, System.Int16  mandant)
        {
            // All three key parts must match; Name alone can occur under several HB values.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();
            conditions.AddEquals("Name", name);
            conditions.AddEquals("HB", hB);
            conditions.AddEquals("Mandant", mandant);
            // Searches only the rows already loaded and returns null when none matches; a set
            // fetched for one HB never holds templates of another.
            return FindFirst(conditions);
        }
        #endregion

        #region Obsolete Members

        /// <summary>
        /// Fetch a typed set of GSTemplatesSet items, returned as the real type.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSTemplatesSet"/> typed instance.
        /// </returns>
        public static GSTemplatesSet Fetch(IEntityAdapter adapter, System.String  hB, System.Int16  mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Narrows the result to a single HB value within the company, unlike the Mandant-only
            // overload.
            parameters.AddClauseParameter("HB", hB);
            parameters.AddClauseParameter("Mandant", mandant);
            return GSTemplatesSet.Fetch(adapter, parameters);
        }
        #endregion
    }
}
