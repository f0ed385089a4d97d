/*
 * Checks a multi-user context whose service cannot be reached. The configuration takes the
 * application name from the licence token and zero stations from the failed licence. TryOpen
 * records the failure, with the server address, in the state info, and Open throws the same error
 * number. The context collection finds contexts by name ignoring case.
 */
using Renlarex.Core.MultiUser;
using Renlarex.Licensing.OfficeLine;
using Renlarex.MultiUser.OfficeLine;
using Xunit;

namespace Renlarex.OfficeLine.Shared.Tests
{
    public class MultiUserTests
    {
        [Fact]
        public void ContextWithoutServiceStaysClosedAndTellsWhy()
        {
            // Nothing listens for the multi-user service on this machine during this test.
            var license = new LicenseInfo(new LicensePolicy(new LicenseAdapter("no licence"), CommonConstants.LicenseVersion)).GetLicense(ApplicationToken.System);
            var configuration = new MultiUserContextConfiguration("Main", license, "user", "127.0.0.1", @"\\Db", 1, "8.0");
            Assert.Equal("System", configuration.GetConnectionParameters().ApplicationName);
            // The licence failed, so no stations are granted.
            Assert.Equal(0, configuration.GetConnectionParameters().MaxStations);

            using (var context = new MultiUserContext(configuration))
            {
                Assert.False(context.TryOpen());
                Assert.False(context.IsConnected);
                var error = context.ApplicationStateInfo.GetError(0);
                Assert.Equal(MultiUserContext.MultiUserConnectionFailedError, error.Number);
                Assert.Contains("127.0.0.1", error.Description);

                var ex = Assert.Throws<MultiUserException>(() => context.Open());
                Assert.Equal(MultiUserContext.MultiUserConnectionFailedError, ex.Number);
                // Two failed opens still leave exactly one error in the state info.
                Assert.Equal(1, context.ApplicationStateInfo.NumberOfErrors);

                var contexts = new MultiUserContextCollection { context };
                IMultiUserContext found;
                // 'MAIN' finds the context configured as 'Main'.
                Assert.True(contexts.TryGetValue("MAIN", out found));
                Assert.Same(context, found);
                Assert.False(contexts.TryGetValue("Global", out found));
            }
        }
    }
}
