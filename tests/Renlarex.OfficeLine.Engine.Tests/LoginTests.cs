using Renlarex.Core.MultiUser;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Xunit;

namespace Renlarex.OfficeLine.Engine.Tests
{
    /// <summary>
    /// The login as the add-on service does it, on a machine with no configured server and no
    /// multi-user service.
    /// </summary>
    public class LoginTests
    {
        [Fact]
        public void LoginIsRefusedWithoutMultiUserServiceAndNoSessionIsKept()
        {
            Assert.Throws<MultiUserException>(() => ApplicationEngine.CreateSession("OLDatabase", ApplicationToken.System, null, new NamePasswordCredential("user", "secret")));
            Assert.Empty(ApplicationEngine.CurrentSessions);
        }

        [Fact]
        public void EnvironmentCheckRefusesAMissingServerConfiguration()
        {
            Assert.Throws<SettingsAccessException>(() => ApplicationEngine.ValidateEnvironment(ApplicationToken.System));
        }
    }
}
