/*
 * Tests the settings layer against real files in a temp folder that the constructor creates and
 * Dispose deletes with its contents. The tests cover where the per-user config file lives, and
 * reading, writing and reloading XML config through XmlRegistryConcurrentAccess. They also cover
 * batches that keep other writers' changes, a dispatcher that picks a config or registry store by
 * key path, validation of a missing machine config, and private port and availability helpers of
 * ServerConfigurationProxy reached by reflection.
 */
using System;
using System.IO;
using System.Reflection;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared.ServerConfiguration;
using Renlarex.Settings.OfficeLine;
using Renlarex.Shared.ApplicationServer;
using Xunit;

namespace Renlarex.OfficeLine.Shared.Tests
{
    public class SettingsTests : IDisposable
    {
        /// <summary>
        /// xUnit makes a new instance per test, so each test gets its own folder, and the GUID
        /// keeps folder names from clashing.
        /// </summary>
        private readonly string _dir = Path.Combine(Path.GetTempPath(), "olshared-" + Guid.NewGuid().ToString("N"));

        public SettingsTests()
        {
            Directory.CreateDirectory(_dir);
        }

        public void Dispose()
        {
            Directory.Delete(_dir, true);
        }

        /// <summary>
        /// Wraps the body in an element named after the application inside a configuration root,
        /// creates the parent folders first, and returns the path so it can be passed straight on.
        /// </summary>
        private string WriteConfig(string path, string app, string body)
        {
            Directory.CreateDirectory(Path.GetDirectoryName(path));
            File.WriteAllText(path, "<?xml version=\"1.0\"?><configuration><" + app + ">" + body + "</" + app + "></configuration>");
            return path;
        }

        [Fact]
        public void UserConfigFileUnderApplicationDataIsReadByCommonSettings()
        {
            // The per-user .Config lives under the application data folder, which Mono takes from XDG_CONFIG_HOME.
            var previous = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME");
            // The variable is process-wide, so the finally block restores it for other tests.
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _dir);
            try
            {
                var access = new ConfigurationAccess("TestApp", "1.0");
                var file = access.GetConfigFileName(false);
                Assert.StartsWith(_dir, file);
                Assert.EndsWith("TestApp.Config", file);
                WriteConfig(file, "TestApp", "<options><add name=\"Debug\" value=\"1\" type=\"int\"/></options>");

                // Debug stored as int 1 in the options section turns debug mode on.
                Assert.True(new CommonSettings(access).IsDebugMode);
            }
            finally
            {
                Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", previous);
            }
        }

        [Fact]
        public void ConfigFileIsWrittenAndReloadedWhenChangedOutside()
        {
            var file = WriteConfig(Path.Combine(_dir, "App.Config"), "App", "<server><add name=\"Name\" value=\"srv1\" type=\"string\"/></server>");
            var access = new XmlRegistryConcurrentAccess(file, "App", @"Software\Contoso\App\1.0");
            Assert.Equal("srv1", access.QueryValue("Server", "Name", null));
            // A missing value falls back to the given default, here 60.
            Assert.Equal(60, access.QueryValueInt32("Options", "Timeout", 60));

            access.SetValue("Options", "Timeout", 90);
            // A fresh access over the same file reads 90, so SetValue wrote to disk.
            Assert.Equal(90, new XmlRegistryConcurrentAccess(file, "App", @"Software\Contoso\App\1.0").QueryValue("Options", "Timeout", 0));

            // Waits just over a second so the outside write carries a later modification time than
            // the earlier save; the next query must then return srv2.
            System.Threading.Thread.Sleep(1100);
            WriteConfig(file, "App", "<server><add name=\"Name\" value=\"srv2\" type=\"string\"/></server>");
            Assert.Equal("srv2", access.QueryValue("Server", "Name", null));
        }

        [Fact]
        public void BatchKeepsWhatAnotherWriterSavedBeforeItBegan()
        {
            var file = WriteConfig(Path.Combine(_dir, "App.Config"), "App", "<server><add name=\"Name\" value=\"srv1\" type=\"string\"/></server>");
            var access = new XmlRegistryConcurrentAccess(file, "App", @"Software\Contoso\App\1.0");
            Assert.Equal("srv1", access.QueryValue("Server", "Name", null));

            // A second writer changes Name after access has read srv1 but before its batch begins.
            new XmlRegistryConcurrentAccess(file, "App", @"Software\Contoso\App\1.0").SetValue("Server", "Name", "srv2");
            access.BeginBatch();
            access.SetValue("Options", "Timeout", 90);
            // The commit must keep srv2 from the other writer, not write back the srv1 that access
            // read earlier.
            access.CommitBatch();

            var reread = new XmlRegistryConcurrentAccess(file, "App", @"Software\Contoso\App\1.0");
            Assert.Equal("srv2", reread.QueryValue("Server", "Name", null));
            Assert.Equal(90, reread.QueryValue("Options", "Timeout", 0));
        }

        [Fact]
        public void DispatcherSendsApplicationKeysToConfigFileAndOthersToRegistry()
        {
            var config = new XmlRegistryConcurrentAccess(WriteConfig(Path.Combine(_dir, "c.Config"), "OfficeLine", "<a><add name=\"v\" value=\"config\"/></a>"), "OfficeLine", @"Software\Contoso\OfficeLine\8.0");
            var registry = new XmlRegistryConcurrentAccess(WriteConfig(Path.Combine(_dir, "r.Config"), "OfficeLine", "<a><add name=\"v\" value=\"registry\"/></a>"), "OfficeLine", @"Software\Other");
            IRegistryAccess dispatcher = new XmlRegistryDispatcher(config, registry);

            // A key path equal to the config store's own goes to the config store.
            Assert.Equal("config", dispatcher.QueryValue("A", "v", null, @"Software\Contoso\OfficeLine\8.0"));
            // With no key path, the query also goes to the config store.
            Assert.Equal("config", dispatcher.QueryValue("A", "v", null));
            // Any other key path goes to the registry store.
            Assert.Equal("registry", dispatcher.QueryValue("A", "v", null, @"Software\Other"));
        }

        [Fact]
        public void MissingMachineConfigFileFailsValidation()
        {
            // A GUID-named application has no machine config, so validation must fail and name the
            // expected file in its message.
            var access = new ConfigurationAccess("NoSuchApp" + Guid.NewGuid().ToString("N"), "1.0");
            var ex = Assert.Throws<SettingsAccessException>(() => access.ValidateCommonSettings());
            Assert.Contains(access.GetConfigFileName(true), ex.Message);
        }

        private static object CallProxy(string method, HostConfiguration host, string authentication, string protocol)
        {
            // ExtractPort and IsAvailable are private static methods, so they are invoked by
            // reflection with host, authentication and protocol in that order.
            return typeof(ServerConfigurationProxy).GetMethod(method, BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { host, authentication, protocol });
        }

        [Theory]
        [InlineData("https://srv:5493/sdata/", "https", 5493)]
        [InlineData("https://srv/sdata/", "https", 443)]
        [InlineData("http://srv/sdata/", "http", 80)]
        public void EndpointPortIsTheSchemeDefaultWhenTheAddressHasNone(string address, string protocol, int port)
        {
            // An explicit port such as 5493 wins; without one the scheme default applies, 443 for
            // https and 80 for http.
            var host = new HostConfiguration("srv", 1, HostConfiguration.State.Running);
            // The endpoint name is the protocol followed by the authentication, e.g. httpsBasic.
            host.SDataEndpointConfiguration.Add(new Endpoint { Name = protocol + "Basic", Address = address, Authentication = "Basic" });
            Assert.Equal(port, CallProxy("ExtractPort", host, "Basic", protocol));
        }

        [Fact]
        public void RunningHostWithoutEndpointForTheAuthenticationIsUnavailable()
        {
            var host = new HostConfiguration("127.0.0.1", 1, HostConfiguration.State.Running);
            host.SDataEndpointConfiguration.Add(new Endpoint { Name = "httpsWindows", Address = "https://127.0.0.1:5493/sdata/", Authentication = "Windows" });
            // The only endpoint uses Windows authentication, so a Basic request finds none even
            // though the host is running.
            Assert.False((bool)CallProxy("IsAvailable", host, "Basic", "https"));
        }
    }
}
