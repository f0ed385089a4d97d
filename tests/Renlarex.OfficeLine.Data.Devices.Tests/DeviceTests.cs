/*
 * Checks how the main and global devices turn data source settings into SQL Server connection
 * strings, and which error numbers and messages their connect failures carry. Settings builds the
 * data source description each test uses. Each device is disposed by its using block before the
 * next one is made. The failure tests run without a database: one names a data source with no
 * stored settings, one calls GlobalDevice.Create with no settings, and one connects to a port
 * where nothing listens.
 */
using System.Data.SqlClient;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Xunit;

namespace Renlarex.OfficeLine.Data.Devices.Tests
{
    public class DeviceTests
    {
        /// <summary>
        /// Name and DatabaseName both take the database argument. Description "Demo" is the text
        /// the connect failure message quotes, as the last test shows.
        /// </summary>
        private static DataSourceSettings Settings(string server, string database) =>
            new DataSourceSettings { Name = database, Description = "Demo", ServerName = server, DatabaseName = database, ServerVersion = DataServerVersion.MsSql110 };

        [Fact]
        public void MainAndGlobalDevicesTurnTheirSettingsIntoConnectionStrings()
        {
            using (var main = new MainDevice(Settings("127.0.0.1,1433", "OLDemo"), new DataConnectionSettings()))
            {
                // Parsing the result with SqlConnectionStringBuilder compares keywords by meaning,
                // so the order and spelling the provider uses don't matter.
                var user = new SqlConnectionStringBuilder(main.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.AdoNet, new NamePasswordCredential("ol", "pw")));
                // One array comparison checks all five values at once; MultipleActiveResultSets is
                // expected to be on for an AdoNet user connection.
                Assert.Equal(new object[] { "127.0.0.1,1433", "OLDemo", "ol", "pw", true },
                    new object[] { user.DataSource, user.InitialCatalog, user.UserID, user.Password, user.MultipleActiveResultSets });
            }

            using (var global = new GlobalDevice(Settings("127.0.0.1", "OLGlobal"), new DataConnectionSettings(), default(DeviceBehavior)))
            {
                // Without a user name the global device logs in through Windows.
                var builder = new SqlConnectionStringBuilder(global.ConnectionStringProvider.GetConnectionString(ConnectionStringTarget.AdoNet, new NamePasswordCredential("", "")));
                Assert.Equal(new object[] { "127.0.0.1", "OLGlobal", true }, new object[] { builder.DataSource, builder.InitialCatalog, builder.IntegratedSecurity });
                // The friendly name is "Global" and does not come from the settings' Name
                // "OLGlobal".
                Assert.Equal("Global", global.FriendlyName);
            }
        }

        [Fact]
        public void ADataSourceThatIsNotSetUpEndsInTheDevicesOwnException()
        {
            // GetDataSourceSettings is static and looks settings up by name; "OLMissing" must have
            // none in the test environment for this to throw.
            var main = Assert.Throws<GenericDeviceConnectException>(() => MainDevice.GetDataSourceSettings("OLMissing"));
            // Error numbers are offsets from Info.VbObjectError, and the test pins 1030 for
            // missing settings.
            Assert.Equal(Info.VbObjectError + 1030, main.ErrorNumber);
            Assert.Equal("Für die Datenquelle 'OLMissing' sind keine Einstellungen vorhanden.", main.Message);

            // Create takes no settings here; in the test environment it is expected to fail with
            // 1016 rather than connect.
            var global = Assert.Throws<GenericDeviceConnectException>(() => GlobalDevice.Create(DeviceBehavior.None));
            Assert.Equal(Info.VbObjectError + 1016, global.ErrorNumber);
        }

        [Fact]
        public void MainDeviceConnectToAnAbsentServerEndsInItsConnectException()
        {
            // Port 1 on the loopback address has no server listening, so the connect attempt
            // cannot succeed.
            var error = Assert.Throws<GenericDeviceConnectException>(() =>
                MainDevice.Create(Settings("127.0.0.1,1", "OLDemo"), new DataConnectionSettings(), new NamePasswordCredential("ol", "pw"), null, DeviceBehavior.None));

            Assert.Equal(Info.VbObjectError + 1015, error.ErrorNumber);
            // The message names the settings' Description "Demo", not the database "OLDemo",
            // together with the user taken from the credential.
            Assert.Equal("Die Verbindung zur Datenbank 'Demo' konnte für den Benutzer 'ol' nicht hergestellt werden.", error.Message);
        }
    }
}
