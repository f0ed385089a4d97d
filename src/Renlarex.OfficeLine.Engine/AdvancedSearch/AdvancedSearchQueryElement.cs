/*
 * Base for search elements that hold a SQL fragment in Query and a list of master-table column
 * names the fragment needs.
 */
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    public abstract class AdvancedSearchQueryElement
    {
        private string _query;
        private readonly List<string> _requiredMasterFields;

        protected AdvancedSearchQueryElement()
        {
            _requiredMasterFields = new List<string>();
        }

        public string Query
        {
            get { return _query; }
            set { _query = value; }
        }

        /// <summary>
        /// There is no setter, but the list is created once and is mutable, so callers add names to
        /// it in place.
        /// </summary>
        public List<string> RequiredMasterFields
        {
            get { return _requiredMasterFields; }
        }
    }
}
