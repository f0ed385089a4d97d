namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// What the advanced search of one class can search: the class table with its key column, the
    /// domains (the class table itself and related tables) and the fields within them.
    /// </summary>
    public class AdvancedSearchDefinition
    {
        public AdvancedSearchDefinition()
        {
            Domains = new AdvancedSearchDomainCollection();
            Fields = new AdvancedSearchFieldCollection();
        }

        public string ClassName { get; set; }

        public string ClassTable { get; set; }

        public string ClassTableKey { get; set; }

        public AdvancedSearchDomainCollection Domains { get; private set; }

        public AdvancedSearchFieldCollection Fields { get; private set; }
    }
}
