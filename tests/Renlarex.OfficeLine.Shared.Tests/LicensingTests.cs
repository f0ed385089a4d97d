/*
 * Checks LicenseInfo and LicensePolicy when the licence text cannot be decoded: each query shown
 * refuses, the failed licence still gives a reason and zero clients, and a token derived from
 * annotations is kept on the failed licence. Null tokens and an empty annotation user are
 * rejected.
 */
using System;
using Renlarex.Licensing.OfficeLine;
using Xunit;

namespace Renlarex.OfficeLine.Shared.Tests
{
    public class LicensingTests
    {
        // Licence text that no decoder grants; here the native decoder is missing altogether.
        private static LicenseInfo NewLicenseInfo()
        {
            return new LicenseInfo(new LicensePolicy(new LicenseAdapter("not a licence"), CommonConstants.LicenseVersion));
        }

        [Fact]
        public void WithoutDecodedLicenceEveryApplicationIsRefused()
        {
            var info = NewLicenseInfo();
            var license = info.GetLicense(ApplicationToken.System);

            Assert.True(license.Failed);
            Assert.False(string.IsNullOrEmpty(license.ReasonForFailure));
            Assert.Equal(0, license.Clients);
            Assert.False(info.IsLicenseAvailable(ApplicationToken.AddOn));
            Assert.False(info.IsApplicationLicensed(ApplicationToken.Abf));
            Assert.False(info.OptionAvailable(ApplicationToken.System, -1));
            Assert.False(info.ValidateUserLanguage("09"));
            // Even without a licence, language "07" is accepted while "09" is not.
            Assert.True(info.ValidateUserLanguage("07"));
        }

        [Fact]
        public void DerivedLicencesStayFailedAndKeepTheTokenTheyWereReadFor()
        {
            var info = NewLicenseInfo();
            // Asking for Zeitwirtschaft gives a licence tagged with the System token.
            Assert.Equal(ApplicationToken.System, info.GetLicense(ApplicationToken.Zeitwirtschaft).ApplicationToken);

            var xrm = ApplicationToken.FromName("XRM");
            xrm.AnnotationsInfo = new ApplicationTokenAnnotationsInfo("XRM", "user");
            // Annotating XRM with the XRMEnterprise name makes GetLicense report XRMEnterprise as
            // the token, even on a failed licence.
            xrm.AnnotationsInfo.Annotations.Add(ApplicationToken.XRMEnterprise.Name);
            var license = info.GetLicense(xrm);
            Assert.True(license.Failed);
            Assert.Equal(ApplicationToken.XRMEnterprise, license.ApplicationToken);
        }

        [Fact]
        public void LicenceChecksRejectMissingToken()
        {
            // The policy turns a null token into a failed licence, while ValidateLicense throws
            // for it instead.
            Assert.True(NewLicenseInfo().Policy.GetLicense(null).Failed);
            Assert.Throws<ArgumentNullException>(() => LicenseService.ValidateLicense(null));
            Assert.Throws<ArgumentNullException>(() => new ApplicationTokenAnnotationsInfo("Abf", ""));
        }
    }
}
