using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// A table the search reaches: the master domain is the class table itself; any other domain
    /// is a related table whose Query (the FROM part of a correlated sub-select) refers to the
    /// master columns by their aliases.
    /// </summary>
    public class AdvancedSearchDomain : AdvancedSearchQueryElement
    {
        public string Name { get; set; }

        public string Description { get; set; }

        public string Table { get; set; }

        public bool IsMasterDomain { get; set; }

        /// <summary>
        /// The active fields among the given ones that belong to this domain, in their order.
        /// </summary>
        public AdvancedSearchFieldCollection GetActiveMembers(IEnumerable<AdvancedSearchField> fields)
        {
            var result = new AdvancedSearchFieldCollection();
            result.AddRange(fields.Where(field => field != null && field.Active && StringHelper.EqualsIgnCase(field.Domain, Name)));
            return result;
        }
    }

    public class AdvancedSearchDomainCollection : List<AdvancedSearchDomain>
    {
        /// <summary>
        /// The first master domain, or null.
        /// </summary>
        public AdvancedSearchDomain MainDomain
        {
            get { return this.FirstOrDefault(domain => domain.IsMasterDomain); }
        }
    }
}
