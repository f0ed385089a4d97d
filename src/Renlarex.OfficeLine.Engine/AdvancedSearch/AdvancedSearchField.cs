using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// One searchable field. Query is a column of the domain table, or a complete sub-select when
    /// IsSubSelect is set. A field with a locator can be addressed on its own in the search text.
    /// </summary>
    public class AdvancedSearchField : AdvancedSearchQueryElement
    {
        public bool Active { get; set; }

        public string ClassName { get; set; }

        public string Name { get; set; }

        public string Description { get; set; }

        /// <summary>
        /// Name of the domain the field belongs to.
        /// </summary>
        public string Domain { get; set; }

        public string DomainDescription { get; set; }

        public string Locator { get; set; }

        public bool IsSubSelect { get; set; }
    }

    public class AdvancedSearchFieldCollection : List<AdvancedSearchField>
    {
        /// <summary>
        /// A new collection of the active fields.
        /// </summary>
        public AdvancedSearchFieldCollection GetActive
        {
            get
            {
                var result = new AdvancedSearchFieldCollection();
                result.AddRange(this.Where(item => item.Active));
                return result;
            }
        }

        /// <summary>
        /// The field of that name, or null.
        /// </summary>
        public AdvancedSearchField GetFieldByName(string name)
        {
            return this.FirstOrDefault(field => StringHelper.EqualsIgnCase(field.Name, name));
        }

        /// <summary>
        /// The fields carrying that locator.
        /// </summary>
        public AdvancedSearchFieldCollection GetFieldsByLocator(string locator)
        {
            var result = new AdvancedSearchFieldCollection();
            result.AddRange(this.Where(field => !string.IsNullOrEmpty(field.Locator) && StringHelper.EqualsIgnCase(field.Locator, locator)));
            return result;
        }
    }
}
