/*
 * Checks the caller checks in Protection and the internal user name it derives. Private static
 * checks are called through CallInternal, which returns the exception that reflection wraps around
 * them.
 */
using System;
using System.IO;
using System.Reflection;
using Renlarex.Core.Tools;
using Xunit;

namespace Renlarex.OfficeLine.Internal.Tests
{
    public class ProtectionTests
    {
        private static Exception CallInternal(Type type, string name, params object[] args)
        {
            // GetMethod returns null for an unknown name, and Invoke on null then throws
            // NullReferenceException, which Assert.Throws reports as the wrong exception type.
            var method = type.GetMethod(name, BindingFlags.Static | BindingFlags.NonPublic);
            return Assert.Throws<TargetInvocationException>(() => method.Invoke(null, args)).InnerException;
        }

        [Fact]
        public void AnUnsignedCallerBesideTheAssemblyGetsTheInternalUserName()
        {
            // The name is upper-cased, its backslash becomes an underscore and _OLSys_ is
            // prefixed. An empty name throws ArgumentNullException.
            Assert.Equal("_OLSys_DOM_OL", Protection.GetInternalUserName(@"dom\ol"));
            Assert.Throws<ArgumentNullException>(() => Protection.GetInternalUserName(""));
        }

        [Fact]
        public void CallerChecksRefuseOtherKeysOtherFoldersAndReflection()
        {
            // mscorlib is signed with another key.
            var error = CallInternal(typeof(Protection), "CheckPublicKeyToken", typeof(object).Assembly);
            Assert.IsType<UnauthorizedCodeAccessException>(error);
            Assert.Contains("'PublicKeyToken'", error.Message);

            // An unsigned copy loaded from memory passes the key check but lies in no Bin folder.
            var copy = Assembly.Load(File.ReadAllBytes(typeof(NamePasswordCredential).Assembly.Location));
            error = CallInternal(typeof(Protection), "CheckIfAssemblyIsUnauthorized", copy, 6);
            Assert.Contains("Code: [6]", error.Message);
            Assert.Contains("Herstellerzertifikat", error.Message);

            // The provider is built only from inside its own assembly.
            error = Assert.Throws<TargetInvocationException>(() => Activator.CreateInstance(typeof(ProtectedMethodProvider), true)).InnerException;
            Assert.Contains("Aufruf über Reflection", error.Message);
        }

        [Fact]
        public void TheBinFolderIsTheFolderOfTheProtectionAssembly()
        {
            // The test assembly is built into the same folder as the Protection assembly, while
            // the folder of mscorlib and an empty path do not count.
            Assert.True(Protection.IsOfficeLineBin(typeof(ProtectionTests).Assembly.Location));
            Assert.False(Protection.IsOfficeLineBin(typeof(object).Assembly.Location));
            Assert.False(Protection.IsOfficeLineBin(""));
        }
    }
}
