/*
 * Builds the search definition of one class from three parameterized queries run in a fixed order
 * on the mandant's application connection: the class row, then its domains, then its fields. The
 * order matters. Domains need ClassTable and ClassTableKey from the first query. Each field looks
 * up its domain description among the domains already loaded. AddMasterFieldReferences scans
 * domain and sub-select queries for "ClassTable_Column" aliases and records each column in
 * RequiredMasterFields.
 */
using System;
using System.Text.RegularExpressions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    /// <summary>
    /// Reads the search definition of a class from the application database: the class table and
    /// key from USysClass, the domains from USysClassAdvancedSearchDomains and the fields from
    /// USysClassAdvancedSearchFields, a field being active when it is marked as Default.
    /// </summary>
    public class AdvancedSearchDefinitionProvider : IAdvancedSearchDefinitionProvider
    {
        /// <summary>
        /// Source of the application connection used by every query in GetDefinition.
        /// </summary>
        private readonly Mandant _mandant;

        public AdvancedSearchDefinitionProvider(Mandant mandant)
        {
            // Rejecting null here means GetDefinition never has to check _mandant.
            if (mandant == null)
                throw new ArgumentNullException("mandant");

            _mandant = mandant;
        }

        public AdvancedSearchDefinition GetDefinition(string className, string userName, string applicationId)
        {
            // One connection serves all three commands; each reader is disposed before the next
            // command runs.
            IGenericConnection connection = _mandant.ApplicationDevice.GenericConnection;
            var definition = new AdvancedSearchDefinition { ClassName = className };

            IGenericCommand command = connection.CreateSqlStringCommand();
            command.CommandText = "SELECT [Table], KeyName FROM USysClass WHERE Class=@Class";
            command.AppendInParameter("Class", typeof(string), className);
            using (IGenericReader reader = command.ExecuteReader())
            {
                // Only the first row is read. With no USysClass row, ClassTable and ClassTableKey
                // stay unset, so master domains get no key and no alias scan finds anything.
                if (reader.Read())
                {
                    definition.ClassTable = reader.GetString("Table");
                    definition.ClassTableKey = reader.GetString("KeyName");
                }
            }

            command = connection.CreateSqlStringCommand();
            command.CommandText = "SELECT DomainName, DomainDescription, IsMasterDomain, DomainTable, Query FROM USysClassAdvancedSearchDomains WHERE Class=@Class";
            command.AppendInParameter("Class", typeof(string), className);
            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    var domain = new AdvancedSearchDomain
                    {
                        Name = reader.GetString("DomainName"),
                        Description = reader.GetString("DomainDescription"),
                        IsMasterDomain = reader.GetInt16("IsMasterDomain") != 0,
                        Table = reader.GetString("DomainTable"),
                        Query = reader.GetString("Query")
                    };

                    // A master domain always requires the class key column. It is added before the
                    // alias scan, so an alias naming the key again is not added twice.
                    if (domain.IsMasterDomain && !string.IsNullOrEmpty(definition.ClassTableKey))
                    {
                        domain.RequiredMasterFields.Add(definition.ClassTableKey);
                    }

                    // Runs for every domain, master or not; an empty Query adds nothing.
                    AddMasterFieldReferences(domain, definition.ClassTable);
                    definition.Domains.Add(domain);
                }
            }

            command = connection.CreateSqlStringCommand();
            command.CommandText = "SELECT FieldName, Description, Domain, Locator, IsSubSelect, Query, [Default] FROM USysClassAdvancedSearchFields WHERE Class=@Class";
            command.AppendInParameter("Class", typeof(string), className);
            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    var field = new AdvancedSearchField
                    {
                        ClassName = className,
                        Name = reader.GetString("FieldName"),
                        Description = reader.GetString("Description"),
                        Domain = reader.GetString("Domain"),
                        Locator = reader.GetString("Locator"),
                        IsSubSelect = reader.GetInt16("IsSubSelect") != 0,
                        Query = reader.GetString("Query"),
                        Active = reader.GetInt16("Default") != 0
                    };

                    // Case-insensitive name match against the loaded domains; the first match
                    // wins. A field whose domain is not found shows its raw domain name as its
                    // description.
                    AdvancedSearchDomain domain = definition.Domains.Find(item => string.Equals(item.Name, field.Domain, StringComparison.OrdinalIgnoreCase));
                    field.DomainDescription = domain != null ? domain.Description : field.Domain;

                    // Only sub-selects are scanned; a plain column Query names a domain-table
                    // column, not a master alias.
                    if (field.IsSubSelect)
                    {
                        AddMasterFieldReferences(field, definition.ClassTable);
                    }

                    definition.Fields.Add(field);
                }
            }

            return definition;
        }

        /// <summary>
        /// A query reaches a master column through its alias "Table_Field"; every such column is
        /// required in the inner select.
        /// </summary>
        private static void AddMasterFieldReferences(AdvancedSearchQueryElement element, string classTable)
        {
            // Without a query or a known class table there is nothing to match, and the regex
            // would otherwise be built from an empty name.
            if (string.IsNullOrEmpty(element.Query) || string.IsNullOrEmpty(classTable))
            {
                return;
            }

            // The \b makes the table name start a word, and Escape keeps its characters literal.
            // For classTable "Konto", the query "x = konto_Nr AND y = Konto_Nr_Alt" yields "Nr"
            // and "Nr_Alt", because \w+ also takes underscores.
            foreach (Match match in Regex.Matches(element.Query, @"\b" + Regex.Escape(classTable) + @"_(\w+)", RegexOptions.IgnoreCase))
            {
                string fieldName = match.Groups[1].Value;
                // Keeps each column once even if the query uses its alias repeatedly.
                if (!element.RequiredMasterFields.Contains(fieldName))
                {
                    element.RequiredMasterFields.Add(fieldName);
                }
            }
        }
    }
}
