/*
 * Checks that ApplicationToken.FromName finds a token ignoring case and returns an equal but
 * separate instance whose annotations can be set apart from the static token, and that unknown,
 * empty or null names give null.
 */
using Xunit;

namespace Renlarex.OfficeLine.Shared.Tests
{
    public class ApplicationTokenTests
    {
        [Fact]
        public void FromNameFindsTokenIgnoringCaseAndGivesItsOwnAnnotations()
        {
            var abf = ApplicationToken.FromName("aBF");

            Assert.Equal(ApplicationToken.Abf, abf);
            Assert.Equal("Abf", abf.Name);
            Assert.Equal(40, abf.ProductCode);
            Assert.Equal(940, abf.ProductCodeDemo);
            // Equal yet not the same object, so annotations set on it below do not reach the
            // shared static token.
            Assert.NotSame(ApplicationToken.Abf, abf);

            abf.AnnotationsInfo = new ApplicationTokenAnnotationsInfo("Abf", "user");
            Assert.Null(ApplicationToken.Abf.AnnotationsInfo);
        }

        [Fact]
        public void FromNameGivesNullForUnknownOrEmptyName()
        {
            Assert.Null(ApplicationToken.FromName("NoSuchApplication"));
            Assert.Null(ApplicationToken.FromName(""));
            Assert.Null(ApplicationToken.FromName(null));
            Assert.False(ApplicationToken.Abf.Equals(ApplicationToken.Abf2));
        }
    }
}
