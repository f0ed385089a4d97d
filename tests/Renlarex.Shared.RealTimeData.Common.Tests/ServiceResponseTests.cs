/*
 * Checks that DeleteRecentListResponse.ErrorResponse gives a DeleteRecentListResponse with Success
 * false and the message in Error.
 */
using Xunit;

namespace Renlarex.Shared.RealTimeData.Common.Tests
{
    public class ServiceResponseTests
    {
        [Fact]
        public void DeleteRecentList_ErrorResponse_IsADeleteResponse()
        {
            // The static type is object, so IsType checks the exact runtime type the factory
            // built.
            object response = DeleteRecentListResponse.ErrorResponse("failed");

            var delete = Assert.IsType<DeleteRecentListResponse>(response);
            Assert.False(delete.Success);
            Assert.Equal("failed", delete.Error);
        }
    }
}
