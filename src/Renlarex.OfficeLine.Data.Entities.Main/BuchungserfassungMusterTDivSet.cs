/*
 * Collection of TDiv lines, fetched through the adapter by Mandant alone or by template name plus
 * Mandant. The template item uses the name-plus-Mandant form to load its own lines into the
 * related set it caches.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterTDivSet : EntitySet<BuchungserfassungMusterTDivItem>
    {
        #region Constructors

        public BuchungserfassungMusterTDivSet() { }

        #endregion Constructors

        #region Overrides

        /// <summary>
        /// Retrieves the System.Type of the DataEntity implementation.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(BuchungserfassungMusterTDivItem); }
        }

        #endregion Overrides

        #region Public Static Methods

        public static BuchungserfassungMusterTDivSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters on Mandant only, so the result holds TDiv lines of every template in that
        /// Mandant.
        /// </summary>
        public static BuchungserfassungMusterTDivSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static BuchungserfassungMusterTDivSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (BuchungserfassungMusterTDivSet)adapter.Fetch<BuchungserfassungMusterTDivSet>(parameters);
        }

        #endregion Public Static Methods

        #region Public Methods

        /// <summary>
        /// Looks up a line by its ID through FindFirst on this set, without building an adapter
        /// query.
        /// </summary>
        public BuchungserfassungMusterTDivItem FindItem(int iD)
        {
            return this.FindFirst("ID", iD);
        }

        /// <summary>
        /// Filters on both parent-key fields, returning only the lines of one template.
        /// BuchungserfassungMusterItem.GetRelatedBuchungserfassungMusterTDiv calls this overload.
        /// </summary>
        public static BuchungserfassungMusterTDivSet Fetch(IEntityAdapter adapter, string mustername, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mustername", mustername);
            parameters.AddClauseParameter("Mandant", mandant);
            return (BuchungserfassungMusterTDivSet)adapter.Fetch<BuchungserfassungMusterTDivSet>(parameters);
        }

        #endregion Public Methods
    }
}
