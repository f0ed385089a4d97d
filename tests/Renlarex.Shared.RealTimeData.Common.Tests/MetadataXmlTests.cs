/*
 * Tests metadata types: a FilterConfigurations set must survive a round trip through its XML
 * string. Validate calls on a menu parent and a link field must pass, meaning no exception, for
 * the given property names.
 */
using Xunit;
using E = Renlarex.Shared.RealTimeData.Common.Enumerations;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class MetadataXmlTests
    {
        [Fact]
        public void FilterConfigurations_RoundTripThroughXml()
        {
            var filters = new FieldFilters();
            // A Between filter carries two values. The round trip is checked on the second one,
            // "M".
            filters.Add(new FieldFilter { FieldName = "Kunde", FilterType = E.FilterType.Between, FilterValue1 = "A", FilterValue2 = "M", CalculationValue = "" });
            var set = new FilterConfigurations();
            set.Add(new FilterConfiguration { Name = "Mine", Filters = filters });

            var back = FilterConfigurations.LoadFromXmlString(set.ToXmlString());

            var config = Assert.Single(back);
            Assert.Equal("Mine", config.Name);
            var filter = Assert.Single(config.Filters);
            Assert.Equal("Kunde", filter.FieldName);
            Assert.Equal(E.FilterType.Between, filter.FilterType);
            Assert.Equal("M", filter.FilterValue2);
        }

        [Fact]
        public void MenuParent_OnAnAccessNode_NeedsNoPermissionNode()
        {
            var parent = new MenuDefinitionParent { AppendToMenuType = E.MenuAppendToType.AccessNode, AppendToAccessNodeName = "Verkauf" };

            // With AppendToMenuType AccessNode, validating the permission node name must not throw
            // even though no such name is set.
            parent.Validate("AccessPermissionNodeName");
        }

        [Fact]
        public void LinkField_OfTheFilterType_TakesAFilterIndex()
        {
            var field = new LinkPartLinkField { Type = -1, FilterIndex = 3 };

            // With Type -1 and FilterIndex 3, neither Validate call may throw.
            field.Validate("Type");
            field.Validate("FilterIndex");
        }
    }
}
