/*
 * Checks that CalulateZinstage counts a 31st as a 30th. From the 15th to the 31st of one month
 * this gives 30 - 15 = 15, and from a 31st to the 28th of the next month it gives 30 + 28 - 30 =
 * 28.
 */
using System;
using Renlarex.Core.Tools;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class DateTimeHelperTests
    {
        [Fact]
        public void InterestDaysCountTheThirtyFirstAsTheThirtieth()
        {
            Assert.Equal(15, DateTimeHelper.CalulateZinstage(new DateTime(2020, 1, 15), new DateTime(2020, 1, 31)));
            Assert.Equal(28, DateTimeHelper.CalulateZinstage(new DateTime(2020, 1, 31), new DateTime(2020, 2, 28)));
        }
    }
}
