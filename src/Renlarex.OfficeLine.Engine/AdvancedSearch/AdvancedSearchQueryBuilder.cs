/*
 * Builds one SQL Server query text that filters the rows of a master query by search parameters
 * and records, for each row, which fields matched. GetQuery collects the needed master columns in
 * a case-insensitive set. It selects them under table_column aliases, together with an empty
 * AdvancedSearchResults column. Each parameter then wraps the text in more derived tables that
 * compute match texts, drop failing rows and append the texts, so a row survives only if it passes
 * every parameter. A last SELECT returns the key column and the trimmed text.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    public static class AdvancedSearchQueryBuilder
    {
        // contains the @_AdvancedSearchResult snippet
        private const string advancedSearchResult = "{0}: {1} ( {2} ), ";
        /// <summary>
        /// Every level reuses this template, so each derived table is named PreSelect. The names
        /// don't clash, because each one sits in its own FROM scope.
        /// </summary>
        private const string basicQueryTemplate = "(SELECT {0} FROM {1}) AS PreSelect";
        /// <summary>
        /// ISNULL plus the cast to varchar(max) make NULL compare as an empty string and every
        /// comparison work on text. A non-match yields '' rather than NULL.
        /// </summary>
        private const string mainDomainFieldCaseTemplate = "(CASE WHEN CAST(ISNULL(({0}), '') AS varchar(max)) {1} {2} THEN {3} ELSE '' END)";
        private const string subDomainFieldCaseTemplate = "WHEN CAST(ISNULL(({0}), '') AS varchar(max)) {1} {2} THEN {3} ";
        /// <summary>
        /// Maps a NULL sub-domain column to '' so that the + chain built in QueryForParameter
        /// doesn't turn the whole aggregate into NULL.
        /// </summary>
        private const string mainDomainSearchResultCaseTemplate = "(CASE WHEN ISNULL(AdvancedSearchResults_{0},'') <> '' THEN AdvancedSearchResults_{0} ELSE '' END)";
        /// <summary>
        /// FOR XML PATH('') with the [text()] column concatenates the match texts of all sub-domain
        /// rows into one value. DISTINCT keeps each text only once.
        /// </summary>
        private const string subDomainQueryTemplate = "(SELECT DISTINCT (CASE {0} ELSE '' END) AS [text()] FROM {1} FOR XML PATH('')) AS AdvancedSearchResults_{2}";
        private const string aggregatedSearchResultTemplate = "({0}) AS AggregatedAdvancedSearchResults";
        /// <summary>
        /// Each snippet ends in ', ', and T-SQL LEN ignores trailing blanks, so LEN - 1 removes
        /// only the final comma. For 'A: B ( x ), ', LEN is 11 and LEFT keeps 'A: B ( x )'.
        /// </summary>
        private const string finalQuery = "(SELECT {0} AS AdvancedSearchResultsTableKey, (CASE WHEN LEN(AdvancedSearchResults) > 0 THEN LEFT(AdvancedSearchResults, LEN(AdvancedSearchResults) - 1) ELSE AdvancedSearchResults END) AS AdvancedSearchResults FROM {1})";

        /// <summary>
        /// Throws ArgumentNullException for a null collection or definition and for a null or empty
        /// master query. The master query is inserted right after FROM, so it must be text that is
        /// valid there. Parameters are applied in collection order, each one wrapping the previous
        /// text. A parameter whose fields belong to no domain leaves the text unchanged.
        /// </summary>
        public static string GetQuery(AdvancedSearchParameterCollection parameters, AdvancedSearchDefinition definition, string masterQuery)
        {
            if (parameters == null)
                throw new ArgumentNullException("parameters");
            if (definition == null)
                throw new ArgumentNullException("definition");
            if (string.IsNullOrEmpty(masterQuery))
                throw new ArgumentNullException("masterQuery");

            string result;

            // The same set is used twice: qualified with aliases for the innermost SELECT, and as
            // bare aliases for every outer level. This keeps both lists naming the same columns.
            ColumnNameCollection aggregatedMasterTableFields = AggregatedMasterTableFields(parameters, definition);
            string masterFields = aggregatedMasterTableFields.QueryFormattedList(definition.ClassTable, ColumnNameFormat.QualifiedWithAlias);

            // With table T and the columns Id and Name this gives (SELECT T.Id AS T_Id, T.Name AS
            // T_Name, '' AS AdvancedSearchResults FROM master) AS PreSelect.
            result = StringHelper.Format(basicQueryTemplate, masterFields + ", '' AS AdvancedSearchResults", masterQuery);

            masterFields = aggregatedMasterTableFields.QueryFormattedList(definition.ClassTable, ColumnNameFormat.Alias);

            foreach (var parameter in parameters)
            {
                result = QueryForParameter(parameter, definition, result, masterFields);
            }

            // The key is referenced by its alias, so ClassTableKey must be among the columns
            // carried through PreSelect for this SELECT to resolve.
            result = StringHelper.Format(finalQuery, FormatColumnName(definition.ClassTableKey, definition.ClassTable, ColumnNameFormat.Alias), result);
            return result;
        }

        /// <summary>
        /// For field Name and table T, the five formats give Name, T.Name, T_Name, T.Name AS T_Name
        /// and T_Name AS Name. Any other value falls back to the bare field.
        /// </summary>
        public static string FormatColumnName(string fieldName, string tableName, ColumnNameFormat type)
        {
            switch (type)
            {
                case ColumnNameFormat.Simple:
                    return fieldName;

                case ColumnNameFormat.Qualified:
                    return tableName + "." + fieldName;

                case ColumnNameFormat.Alias:
                    return tableName + "_" + fieldName;

                case ColumnNameFormat.QualifiedWithAlias:
                    return tableName + "." + fieldName + " AS " + tableName + "_" + fieldName;

                case ColumnNameFormat.AliasReverted:
                    return tableName + "_" + fieldName + " AS " + fieldName;

                default:
                    return fieldName;
            }
        }

        /// <summary>
        /// Returns a text whose columns are again the master aliases plus AdvancedSearchResults, so
        /// the next parameter can wrap it in the same way.
        /// </summary>
        private static string QueryForParameter(AdvancedSearchParameter parameter, AdvancedSearchDefinition definition, string preSelect, string masterFields)
        {
            string aggregatedResults = string.Empty;
            string additionalDomainQueries = string.Empty;
            List<string> caseMainDomain = new List<string>();
            List<string> caseSubDomains = new List<string>();

            AdvancedSearchDomainCollection relatedDomains = GetRelatedDomains(parameter.AssignedFields, definition);
            if (relatedDomains.Count == 0)
            {
                return preSelect;
            }
            else
            {
                additionalDomainQueries = preSelect;
            }

            // Master-domain fields are tested directly on the PreSelect aliases. Every other
            // domain gets its own sub-select column, which is merged through a CASE on that
            // column.
            foreach (var domain in relatedDomains)
            {
                if (domain.IsMasterDomain)
                {
                    foreach (AdvancedSearchField field in domain.GetActiveMembers(parameter.AssignedFields))
                    {
                        caseMainDomain.Add(MainDomainFieldCase(parameter, field, definition.ClassTable));
                    }
                }
                else
                {
                    caseSubDomains.Add(SubDomainQuery(parameter, domain));
                    caseMainDomain.Add(SearchResultCase(domain));
                }
            }

            if (caseSubDomains.Count > 0)
            {
                aggregatedResults = masterFields + ", AdvancedSearchResults, " + string.Join(", ", caseSubDomains.ToArray());
                // The sub-select columns get their own level because the CASE built next refers to
                // them by alias. An alias can't be used in the SELECT that defines it.
                additionalDomainQueries = StringHelper.Format(basicQueryTemplate, aggregatedResults, additionalDomainQueries);
            }

            // All CASEs are joined with +, so two matching fields give an aggregate like 'D: A ( x
            // ), D: B ( x ), '.
            aggregatedResults = masterFields + ", AdvancedSearchResults, " + StringHelper.Format(aggregatedSearchResultTemplate, string.Join(" + ", caseMainDomain.ToArray()));
            additionalDomainQueries = StringHelper.Format(basicQueryTemplate, aggregatedResults, additionalDomainQueries);
            // The WHERE follows the derived table's alias, so it belongs to the level added next
            // and filters on the aggregate computed one level down. Negation keeps only rows whose
            // aggregate is '', so those rows add no text.
            if (parameter.Negation)
            {
                additionalDomainQueries = additionalDomainQueries + " WHERE AggregatedAdvancedSearchResults = ''";
            }
            else
            {
                additionalDomainQueries = additionalDomainQueries + " WHERE AggregatedAdvancedSearchResults <> ''";
            }

            // Appends this parameter's text to the running results and drops the aggregate and
            // sub-domain columns. This restores the column shape that the next parameter expects.
            aggregatedResults = masterFields + ", (AdvancedSearchResults + AggregatedAdvancedSearchResults) AS AdvancedSearchResults";
            additionalDomainQueries = StringHelper.Format(basicQueryTemplate, aggregatedResults, additionalDomainQueries);

            return additionalDomainQueries;
        }

        /// <summary>
        /// A sub-select field uses its query text as it is; any other field is read through its
        /// PreSelect alias, such as T_Name. The displayed text uses parameter.Value, while the
        /// comparison uses ValueSqlFormatted.
        /// </summary>
        private static string MainDomainFieldCase(AdvancedSearchParameter parameter, AdvancedSearchField field, string masterTable)
        {
            string fieldQuery;
            string searchResultCase = AdvancedSearchResult(field, parameter);

            if (field.IsSubSelect)
            {
                fieldQuery = field.Query;
            }
            else
            {
                fieldQuery = FormatColumnName(field.Query, masterTable, ColumnNameFormat.Alias);
            }

            return StringHelper.Format(mainDomainFieldCaseTemplate,
                fieldQuery,
                parameter.Operator,
                SqlStrings.ToSqlString(parameter.ValueSqlFormatted),
                searchResultCase);
        }

        private static string SearchResultCase(AdvancedSearchDomain domain)
        {
            return StringHelper.Format(mainDomainSearchResultCaseTemplate, domain.Name);

        }

        /// <summary>
        /// Produces 'domain: field ( value ), ', for example 'D: A ( x ), ', converted by
        /// SqlStrings.ToSqlString for use as the THEN value.
        /// </summary>
        private static string AdvancedSearchResult(AdvancedSearchField field, AdvancedSearchParameter parameter)
        {
            return SqlStrings.ToSqlString(StringHelper.Format(advancedSearchResult, field.DomainDescription, field.Description, parameter.Value));
        }

        /// <summary>
        /// Adds one WHEN for each active field, read from the domain's table with a qualified name
        /// unless the field is a sub-select. In each row the first matching WHEN wins, so a row
        /// contributes at most one text. With no active field the result is an empty string.
        /// </summary>
        private static string SubDomainQuery(AdvancedSearchParameter parameter, AdvancedSearchDomain domain)
        {
            StringBuilder caseFields = new StringBuilder();
            string subDomainQuery = string.Empty;
            string fieldQuery = string.Empty;

            foreach (AdvancedSearchField field in domain.GetActiveMembers(parameter.AssignedFields))
            {
                if (field.IsSubSelect)
                {
                    fieldQuery = field.Query;
                }
                else
                {
                    fieldQuery = FormatColumnName(field.Query, domain.Table, ColumnNameFormat.Qualified);
                }

                caseFields.AppendFormat(CultureInfo.CurrentCulture,
                    subDomainFieldCaseTemplate,
                    fieldQuery,
                    parameter.Operator,
                    SqlStrings.ToSqlString(parameter.ValueSqlFormatted),
                    AdvancedSearchResult(field, parameter));
            }

            if (caseFields.Length > 0)
            {
                subDomainQuery = StringHelper.Format(subDomainQueryTemplate, caseFields.ToString(), domain.Query, domain.Name);
            }

            return subDomainQuery;
        }

        // This is a dictionary with key and value being identical,
        // therefore this class is used to output both key and value easily.
        //
        // It furthermore ignores case
        private class ColumnNameCollection : Dictionary<string, string>
        {
            /// <summary>
            /// Treats column names that differ only in letter case, such as Name and NAME, as one
            /// column.
            /// </summary>
            private class InsensitiveCaseStringComparer : IEqualityComparer<string>
            {
                public bool Equals(string x, string y)
                {
                    if(StringHelper.EqualsIgnCase(x, y))
                    {
                        return true;
                    }
                    else
                    {
                        return false;
                    }
                }

                /// <summary>
                /// Hashes the invariant lowercase form, so names that differ only in case share a
                /// hash code, as equal dictionary keys must. A null name is rejected by Add before
                /// it gets here.
                /// </summary>
                public int GetHashCode(string obj)
                {
                    return obj.ToLower(CultureInfo.InvariantCulture).GetHashCode();
                }
            }

            public ColumnNameCollection()
                : base(new InsensitiveCaseStringComparer())
            {

            }

            /// <summary>
            /// Stores each name as both key and value. A null or empty name throws
            /// ArgumentNullException. A name already present in any letter case is skipped, and the
            /// first spelling is kept.
            /// </summary>
            public new void Add(string element)
            {
                if (string.IsNullOrEmpty(element))
                    throw new ArgumentNullException("element");

                if (!ContainsKey(element))
                {
                    base.Add(element, element);
                }
            }

            public void Add(IEnumerable<string> elements)
            {
                foreach(string element in elements)
                {
                    this.Add(element);
                }
            }

            public string QueryFormattedList(string tableName, ColumnNameFormat fieldListType)
            {
                StringBuilder result = new StringBuilder();
                foreach (string item in this.Keys)
                {
                    if (result.Length > 0)
                    {
                        result.Append(", ");
                    }
                    result.Append(AdvancedSearchQueryBuilder.FormatColumnName(item, tableName, fieldListType));
                }
                return result.ToString();
            }
        }

        /// <summary>
        /// Collects the columns every level must carry: those required by the used fields and their
        /// domains, and the main domain's required fields, which requires the definition to have a
        /// main domain. It also adds the plain columns of active master-domain fields, so that
        /// MainDomainFieldCase can read them by alias.
        /// </summary>
        private static ColumnNameCollection AggregatedMasterTableFields(AdvancedSearchParameterCollection parameters, AdvancedSearchDefinition definition)
        {
            // We're using a custom data structure here (a dictionary) to avoid
            // adding masterfields more than once. Because of the possible duplicates,
            // we cannot simply use a String and concatenate names with a ',' to build
            // the list of master fields, or an inefficient List<> because we would
            // have to check whether the field is already in the list: Therefore a dictionary approach.
            ColumnNameCollection result = new ColumnNameCollection();

            AdvancedSearchFieldCollection usedFields = GetRelatedFields(parameters, definition);

            foreach (AdvancedSearchField field in usedFields)
            {
                result.Add(field.RequiredMasterFields);
            }

            AdvancedSearchDomainCollection usedDomains = GetRelatedDomains(usedFields, definition);

            foreach (AdvancedSearchDomain domain in usedDomains)
            {
                result.Add(domain.RequiredMasterFields);
            }

            AdvancedSearchDomain masterDomain = usedDomains.MainDomain;

            if (masterDomain != null)
            {
                foreach (AdvancedSearchField field in masterDomain.GetActiveMembers(usedFields))
                {
                    if (!field.IsSubSelect)
                    {
                        result.Add(field.Query);
                    }
                }
            }

            // always add the required master fields of the master domain
            result.Add(definition.Domains.MainDomain.RequiredMasterFields);

            return result;
        }

        /// <summary>
        /// When every parameter is a locator parameter, only the first assigned field of each
        /// parameter counts, and null entries are skipped. Otherwise all active fields of the
        /// definition are used.
        /// </summary>
        private static AdvancedSearchFieldCollection GetRelatedFields(AdvancedSearchParameterCollection parameters, AdvancedSearchDefinition definition)
        {
            AdvancedSearchFieldCollection usedFields;

            if(parameters.HasOnlyLocatorParameters())
            {
                usedFields = new AdvancedSearchFieldCollection();

                AdvancedSearchField field;
                foreach(var parameter in parameters)
                {
                    field = parameter.AssignedFields[0];
                    if(field!=null)
                    {
                        usedFields.Add(field);
                    }
                    
                }
            }
            else
            {
                usedFields = definition.Fields.GetActive;
            }
            return usedFields;
        }

        /// <summary>
        /// Keeps, in the definition's order, each domain that has an active member among the
        /// fields. An empty result makes QueryForParameter skip the parameter.
        /// </summary>
        private static AdvancedSearchDomainCollection GetRelatedDomains(AdvancedSearchFieldCollection fields, AdvancedSearchDefinition definition)
        {
            AdvancedSearchDomainCollection result = new AdvancedSearchDomainCollection();

            foreach (AdvancedSearchDomain domain in definition.Domains)
            {
                if (domain.GetActiveMembers(fields).Count > 0)
                {
                    result.Add(domain);
                }
            }

            return result;
        }
    }
}
