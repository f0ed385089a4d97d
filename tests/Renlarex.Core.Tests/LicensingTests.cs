/*
 * Without the licence library, reading licence data throws LicenseAccessException, validation
 * fails and the agreement dialog returns false.
 */
using Renlarex.Core.Licensing;
using Xunit;

namespace Renlarex.Core.Tests
{
    public class LicensingTests
    {
        [Fact]
        public void WithoutTheLicenceLibraryNoLicenceIsValid()
        {
            Assert.Throws<LicenseAccessException>(() => LicenseManager.ExecuteReader("Lizenzdaten"));
            Assert.False(LicenseManager.ValidateLicenseData("Lizenzdaten"));
            Assert.False(LicenseManager.ShowLicenseAgreementDialog());
        }
    }
}
