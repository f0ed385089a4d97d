using System;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// This class represents a typed EntitySet of the EntitySet GSKontoauszuegeSet.
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.Entities.Main.GSKontoauszuegeItem" />
    [Serializable]
    public class GSKontoauszuegeSet : EntitySet<GSKontoauszuegeItem>
    {
        #region Constructors

        /// <summary>
        /// Initializes a new instance of the GSKontoauszuegeSet class.
        /// </summary>
        public GSKontoauszuegeSet()
        {
        }
        #endregion

        #region Properties

        /// <summary>
        /// Gets the type of the GSKontoauszuegeItem.
        /// </summary>
        /// <value>The <see cref="Type"/> of the <see cref="GSKontoauszuegeItem"/>.</value>
        public override Type EntityType
        {
            // EntityType must name the item class the set holds, because code that builds or binds
            // rows by type relies on it; pointing it elsewhere would mismatch the set's generic
            // argument.
            get
            {
                return typeof(GSKontoauszuegeItem);
            }
        }

        #endregion

        #region Fetch Functions

        /// <summary>
        /// Fetch a GSKontoauszuegeSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <returns>A GSKontoauszuegeSet instance.</returns>
        public static GSKontoauszuegeSet Fetch(IEntityAdapter adapter, System.Int16  mandant)
        {
            // This overload always reads committed data only, because it passes false for
            // uncommittedSnapshot.
            return GSKontoauszuegeSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetch a GSKontoauszuegeSet by the mandant.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="mandant">Mandant</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <returns>A GSKontoauszuegeSet instance.</returns>
        public static GSKontoauszuegeSet Fetch(IEntityAdapter adapter, System.Int16  mandant, bool uncommittedSnapshot)
        {
            // The query filters on Mandant alone, so the result holds every statement line of that
            // company across all HB values.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The clause name "Mandant" is written as a literal here and must match the item's
            // field identifier exactly, or the filter silently targets a different column.
            parameters.AddClauseParameter("Mandant", mandant);
            return GSKontoauszuegeSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetch a GSKontoauszuegeSet with the precomputed QueryParameterList.
        /// </summary>
        /// <param name="adapter">The adapter, the instances belongs to.</param>
        /// <param name="parameters">A precomputed QueryParameterList.</param>
        /// <returns>The <see cref="GSKontoauszuegeSet"/>.</returns>
        public static GSKontoauszuegeSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All fetch overloads end here, so any change to how the adapter is called affects
            // every one of them.
            return adapter.Fetch<GSKontoauszuegeSet>(parameters);
        }
        #endregion

        #region Find a GSKontoauszuegeItem in GSKontoauszuegeSet

        /// <summary>
        /// Find the <see cref="GSKontoauszuegeItem"/> with the specified record identifier in the Set.
        /// </summary>
        /// <param name="iD">The ID.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <param name="hB">The HB.</param>
        /// <returns>A new instance of the GSKontoauszuegeItem, or null if no matching record has been found.</returns>
        public GSKontoauszuegeItem FindItem(System.Int32  iD, System.Int16  mandant, System.String  hB)
        {
            // All three conditions must hold at once; the key is the combination of ID, Mandant
            // and HB, so ID alone may match rows of other companies or HB values.
            PredicatePropertyCollection conditions = new PredicatePropertyCollection();
            conditions.AddEquals("ID", iD);
            conditions.AddEquals("Mandant", mandant);
            conditions.AddEquals("HB", hB);
            // Searches only the rows already loaded into this set, not the database; a set fetched
            // for another Mandant or HB never contains the item, and the result is then null.
            return FindFirst(conditions);
        }
        #endregion

        #region Obsolete Members

        /// <summary>
        /// Fetch a typed set of GSKontoauszuegeSet items, returned as the real type.
        /// </summary>
        /// <param name="adapter">The adapter.</param>
        /// <param name="uncommittedSnapshot"><b>True</b> if the result can contain data from transactions that are not already committed.</param>
        /// <param name="hB">The HB.</param>
        /// <param name="mandant">The Mandant.</param>
        /// <returns>
        /// A <see cref="GSKontoauszuegeSet"/> typed instance.
        /// </returns>
        public static GSKontoauszuegeSet Fetch(IEntityAdapter adapter, System.String  hB, System.Int16  mandant, bool uncommittedSnapshot)
        {
            // Unlike the Mandant-only overload, this one narrows the result further to a single HB
            // value of one company.
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("HB", hB);
            parameters.AddClauseParameter("Mandant", mandant);
            return GSKontoauszuegeSet.Fetch(adapter, parameters);
        }
        #endregion
    }
}
