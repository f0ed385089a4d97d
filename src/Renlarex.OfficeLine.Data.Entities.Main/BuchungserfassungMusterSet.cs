/*
 * Collection of booking templates. It is fetched through the adapter either for one Mandant or
 * with caller-supplied parameters, and FindItem looks up a template by its two-part key.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    [Serializable]
    public class BuchungserfassungMusterSet : EntitySet<BuchungserfassungMusterItem>
    {
        #region Constructors

        public BuchungserfassungMusterSet() { }

        #endregion Constructors

        #region Overrides

        /// <summary>
        /// Retrieves the System.Type of the DataEntity implementation.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(BuchungserfassungMusterItem); }
        }

        #endregion Overrides

        #region Public Static Methods

        public static BuchungserfassungMusterSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Returns all templates of the given Mandant. The shorter overload passes false for
        /// uncommittedSnapshot.
        /// </summary>
        public static BuchungserfassungMusterSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        public static BuchungserfassungMusterSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return (BuchungserfassungMusterSet)adapter.Fetch<BuchungserfassungMusterSet>(parameters);
        }

        #endregion Public Static Methods

        #region Public Methods

        /// <summary>
        /// Needs both key parts because a template name alone is not the key. It builds two
        /// equality predicates and returns the first item that matches both.
        /// </summary>
        public BuchungserfassungMusterItem FindItem(string mustername, short mandant)
        {
            var pk = new PredicatePropertyCollection();
            pk.AddEquals("Mustername", mustername);
            pk.AddEquals("Mandant", mandant);
            return this.FindFirst(pk);
        }

        #endregion Public Methods
    }
}
