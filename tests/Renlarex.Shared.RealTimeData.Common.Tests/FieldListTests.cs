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
    }
}
