/*
 * Checks the SQL connection string provider, the server type derived from a server version, and
 * how GenericDevice reports a failed connect. SqlProviderFactory builds the provider from version,
 * server and database alone. The open test points the device at loopback port 1, where no server
 * listens. It then checks that a command on the same device fails with its text in the message.
 */
using System;
using System.Data.SqlClient;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Sql;
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    public class ConnectionTests
    {
        private static DataSourceSettings Settings(string server) =>
            new DataSourceSettings { Name = "Test", ServerName = server, DatabaseName = "OLTest", ServerVersion = DataServerVersion.MsSql110 };

        [Fact]
        public void ConnectionStringComesFromDataSourceSettings()
        {
            var settings = Settings("127.0.0.1,1433");
            // Only version, server name and database reach the provider; Name plays no part in the
            // string.
            var provider = SqlProviderFactory.GetConnectionStringProvider(settings.ServerVersion, settings.ServerName, settings.DatabaseName);

            var user = new SqlConnectionStringBuilder(provider.GetConnectionString(ConnectionStringTarget.AdoNet, new NamePasswordCredential("ol", "pw")));
            // With a user name given, IntegratedSecurity must be false so that the password login
            // applies.
            Assert.Equal(new object[] { "127.0.0.1,1433", "OLTest", "ol", "pw", true, false },
                new object[] { user.DataSource, user.InitialCatalog, user.UserID, user.Password, user.MultipleActiveResultSets, user.IntegratedSecurity });

            // An empty user name logs in through Windows; the administration target uses Master.
            var admin = new SqlConnectionStringBuilder(provider.GetConnectionString(ConnectionStringTarget.MSServerAdministrationAdoNet, new NamePasswordCredential("", "")));
            Assert.True(admin.IntegratedSecurity);
            Assert.Equal("Master", admin.InitialCatalog);
        }

        [Fact]
        public void ServerTypeFollowsServerVersion()
        {
            Assert.Equal(DataServerType.Sql, DataSourceSettings.GetServerType(DataServerVersion.AzureSql110));
            Assert.Equal(DataServerType.Jet, DataSourceSettings.GetServerType(DataServerVersion.Jet40));
            // A new DataSourceSettings has its default ServerVersion, so ServerType throws
            // DataAccessException instead of returning a type.
            Assert.Throws<DataAccessException>(() => new DataSourceSettings().ServerType);
        }

        [Fact]
        public void OpenOfAnAbsentServerEndsInTheLayersConnectException()
        {
            using (var device = new GenericDevice(Settings("127.0.0.1,1"), new DataConnectionSettings(), DeviceBehavior.None))
            {
                // ThrowsAny accepts any subclass of DataAccessException, and the underlying driver
                // error must be kept as InnerException.
                var error = Assert.ThrowsAny<DataAccessException>(() => device.Open(new NamePasswordCredential("ol", "pw")));
                Assert.NotNull(error.InnerException);
                // A failed Open must leave the device reporting not connected.
                Assert.False(device.IsConnected);

                // A command on the closed connection reopens it; that failure is wrapped with the command text.
                var commandError = Assert.Throws<CommandExecutionException>(() => device.ConnectionAdoNet.ExecuteNonQuery("SELECT 1"));
                // The command text in the message identifies which statement failed.
                Assert.Contains("SELECT 1", commandError.Message);
            }
        }
    }
}
