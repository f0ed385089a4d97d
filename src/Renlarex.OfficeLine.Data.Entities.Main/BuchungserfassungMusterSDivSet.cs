/*
 * Collection of SDiv lines. Its static Fetch overloads build QueryParameterList clauses and pass
 * them to the adapter, filtering either by Mandant alone or by template name plus Mandant. The
 * template item uses the name-plus-Mandant form to load the lines that belong to it.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterSDivSet : EntitySet<BuchungserfassungMusterSDivItem>
    {
        #region Constructors

        public BuchungserfassungMusterSDivSet() { }

        #endregion Constructors

        #region Overrides

        /// <summary>
        /// Retrieves the System.Type of the DataEntity implementation.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(BuchungserfassungMusterSDivItem); }
        }

        #endregion Overrides

        #region Public Static Methods

        public static BuchungserfassungMusterSDivSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters on Mandant only, so the result holds SDiv lines of every template in that
        /// Mandant.
        /// </summary>
        public static BuchungserfassungMusterSDivSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static BuchungserfassungMusterSDivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (BuchungserfassungMusterSDivSet)adapter.Fetch<BuchungserfassungMusterSDivSet>(parameters);
        }

        #endregion Public Static Methods

        #region Public Methods

        /// <summary>
        /// Looks up a line by its ID through FindFirst on this set, without building an adapter
        /// query.
        /// </summary>
        public BuchungserfassungMusterSDivItem FindItem(int iD)
        {
            return this.FindFirst("ID", iD);
        }

        /// <summary>
        /// Filters on both parent-key fields, returning only the lines of one template.
        /// BuchungserfassungMusterItem.GetRelatedBuchungserfassungMusterSDiv calls this overload.
        /// </summary>
        public static BuchungserfassungMusterSDivSet Fetch(IEntityAdapter adapter, string mustername, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mustername", mustername);
            parameters.AddClauseParameter("Mandant", mandant);
            return (BuchungserfassungMusterSDivSet)adapter.Fetch<BuchungserfassungMusterSDivSet>(parameters);
        }

        #endregion Public Methods
    }
}
