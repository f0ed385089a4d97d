namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using Renlarex.Core.ComponentModel;
    
    /// <summary>
    /// TempKreditlimit1 data entity set class.
    /// </summary>
    [Serializable()]
    public class TempKreditlimit1Set : EntitySet<TempKreditlimit1Item>
    {
        #region Properties

        /// <summary>
        /// Gets the EntityType.
        /// </summary>
        public override Type EntityType
        {
            get
            {
                return typeof(TempKreditlimit1Item);
            }
        }

        #endregion Properties

        #region Methods

        #region Constructors

        /// <summary>
        /// Entity class Constructor.
        /// </summary>
        public TempKreditlimit1Set()
        {
        }

        #endregion Constructors

        /// <summary>
        /// Fetches the existing TempKreditlimit1Set instance.
        /// </summary>
        public static TempKreditlimit1Set Fetch(IEntityAdapter adapter, short mandant)
        {
            // The plain overload passes false, so a normal fetch never asks for an uncommitted
            // snapshot.
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Fetches the existing TempKreditlimit1Set instance.
        /// </summary>
        public static TempKreditlimit1Set Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // The set is filtered by Mandant only, so it holds rows for every ConnID. The literal
            // here must match TempKreditlimit1Item.MandantFieldID.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches the existing TempKreditlimit1Set instance.
        /// </summary>
        public static TempKreditlimit1Set Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The set is loaded through the adapter; the parameter list decides which rows come
            // back.
            return adapter.Fetch<TempKreditlimit1Set>(parameters);
        }

        /// <summary>
        /// Searches the item with given parameters within this set.
        /// </summary>
        public TempKreditlimit1Item FindItem(string matchcode, string kto, string wKz, string wKzKK, int connID)
        {
            // FindItem searches only rows already in this set and runs no query.
            PredicatePropertyCollection predicate = new PredicatePropertyCollection();
            // These names must match the item's FieldID constants, because a misspelt name would
            // never match and FindItem would return nothing.
            predicate.AddEquals("Matchcode", matchcode);
            predicate.AddEquals("Kto", kto);
            predicate.AddEquals("WKz", wKz);
            predicate.AddEquals("WKzKK", wKzKK);
            predicate.AddEquals("ConnID", connID);
            // FindFirst returns only the first match, and with a full key no second match can
            // exist.
            return FindFirst(predicate);
        }

        #endregion Methods
    }
}
