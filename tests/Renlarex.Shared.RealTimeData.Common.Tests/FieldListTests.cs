using Renlarex.Core.Tools;
using Xunit;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class FieldListTests
    {
        [Fact]
        public void FieldLists_StripOnlyATrailingSortWord()
        {
            // A column named "[Lager description]" holds " desc" inside its name, not as its sort direction.
            Assert.Equal("[Lager description],Name", new InfoFields("[Lager description], Name DESC").ToString());
            Assert.Equal("[Lager description] ASC,Name DESC", new OrderFields("[Lager description], Name DESC").ToString());
        }

        [Fact]
        public void RecordLimit_DefaultStaysWithinTheMaximum_WithAMultiplier()
        {
            ConfigurationPoint.Current.Fill("ListLimitMultiplier", 6);
            try
            {
                // Weight 600 gives a maximum of 2000 records, times 6.
                var limit = new ResourceConsumptionLimitBuilderByWeightedFields().GetRecordLimit(600);

                Assert.Equal(12000, limit.Max);
                Assert.Equal(3000, limit.Default);
            }
            finally
            {
                ConfigurationPoint.Current["ListLimitMultiplier"] = NoValue.Value;
            }
        }
    }
}
