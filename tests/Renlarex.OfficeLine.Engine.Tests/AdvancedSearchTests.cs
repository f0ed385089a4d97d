/*
 * Checks how a search text is parsed against a search definition into parameters, and how those
 * become SQL layered over the master table. Definition() builds one master domain over KHKArtikel
 * with two active fields and one inactive field. Both tests parse their text against it.
 */
using Renlarex.OfficeLine.Engine.AdvancedSearch;
using Xunit;

namespace Renlarex.OfficeLine.Engine.Tests
{
    public class AdvancedSearchTests
    {
        private static AdvancedSearchDefinition Definition()
        {
            var definition = new AdvancedSearchDefinition { ClassName = "Artikel", ClassTable = "KHKArtikel", ClassTableKey = "Artikelnummer" };
            var master = new AdvancedSearchDomain { Name = "Artikel", Description = "Artikel", Table = "KHKArtikel", IsMasterDomain = true };
            master.RequiredMasterFields.Add("Artikelnummer");
            definition.Domains.Add(master);
            definition.Fields.Add(new AdvancedSearchField { Name = "Nummer", Description = "Nummer", Domain = "Artikel", DomainDescription = "Artikel", Locator = "nr", Query = "Artikelnummer", Active = true });
            definition.Fields.Add(new AdvancedSearchField { Name = "Text", Description = "Text", Domain = "Artikel", DomainDescription = "Artikel", Query = "Bezeichnung1", Active = true });
            // This field is inactive, so its locator mc is refused when it appears in a search
            // text.
            definition.Fields.Add(new AdvancedSearchField { Name = "Matchcode", Domain = "Artikel", Locator = "mc", Query = "Matchcode", Active = false });
            return definition;
        }

        [Fact]
        public void SearchTextBecomesLayeredQueryOverTheMasterQuery()
        {
            var definition = Definition();
            var parameters = new AdvancedSearchParameterCollection("nr:4711 -\"rot 50%\"", definition, 2);

            Assert.Equal(2, parameters.Count);
            Assert.Equal("nr", parameters[0].Locator);
            Assert.True(parameters[1].Negation);
            // The quoted phrase keeps its space and is wrapped in % for a contains match. Its own
            // % is put in brackets so that LIKE treats it as a literal character.
            Assert.Equal("%rot 50[%]%", parameters[1].ValueSqlFormatted);

            string query = AdvancedSearchQueryBuilder.GetQuery(parameters, definition, "KHKArtikel");
            Assert.StartsWith("(SELECT KHKArtikel_Artikelnummer AS AdvancedSearchResultsTableKey", query);
            Assert.Contains("KHKArtikel.Bezeichnung1 AS KHKArtikel_Bezeichnung1", query);
            Assert.Contains("WHERE AggregatedAdvancedSearchResults = ''", query);
        }

        [Fact]
        public void InvalidSearchTextIsRefused()
        {
            var definition = Definition();
            // In order, these refuse an unclosed quote, a locator that no field has, the locator
            // of an inactive field, text containing '<', and a one-character term under a third
            // argument of 2. The first test's longer terms pass with that same 2.
            Assert.Throws<AdvancedSearchException>(() => new AdvancedSearchParameterCollection("\"offen", definition, 0));
            Assert.Throws<AdvancedSearchException>(() => new AdvancedSearchParameterCollection("xx:1", definition, 0));
            Assert.Throws<AdvancedSearchException>(() => new AdvancedSearchParameterCollection("mc:abc", definition, 0));
            Assert.Throws<AdvancedSearchException>(() => new AdvancedSearchParameterCollection("a<b", definition, 0));
            Assert.Throws<AdvancedSearchException>(() => new AdvancedSearchParameterCollection("x", definition, 2));
        }
    }
}
