using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using Microsoft.Practices.TransientFaultHandling;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Sql;
using Renlarex.OfficeLine.Data.Sql.AzureSql;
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
            var provider = SqlProviderFactory.GetConnectionStringProvider(settings.ServerVersion, settings.ServerName, settings.DatabaseName);

            var user = new SqlConnectionStringBuilder(provider.GetConnectionString(ConnectionStringTarget.AdoNet, new NamePasswordCredential("ol", "pw")));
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
            Assert.Throws<DataAccessException>(() => new DataSourceSettings().ServerType);
        }

        [Fact]
        public void OpenOfAnAbsentServerEndsInTheLayersConnectException()
        {
            using (var device = new GenericDevice(Settings("127.0.0.1,1"), new DataConnectionSettings(), DeviceBehavior.None))
            {
                var error = Assert.ThrowsAny<DataAccessException>(() => device.Open(new NamePasswordCredential("ol", "pw")));
                Assert.NotNull(error.InnerException);
                Assert.False(device.IsConnected);

                // A command on the closed connection reopens it; that failure is wrapped with the command text.
                var commandError = Assert.Throws<CommandExecutionException>(() => device.ConnectionAdoNet.ExecuteNonQuery("SELECT 1"));
                Assert.Contains("SELECT 1", commandError.Message);
            }
        }

        [Fact]
        public void OpenIsRetriedOnTransientErrorsOnly()
        {
            var policy = new RetryPolicy<SqlAzureTransientErrorDetectionStrategy>(2, TimeSpan.Zero);

            var flaky = new FlakyConnection(2, () => new TimeoutException());
            flaky.OpenWithRetry(policy);
            Assert.Equal(3, flaky.Opens);

            flaky = new FlakyConnection(3, () => new TimeoutException());
            Assert.Throws<TimeoutException>(() => flaky.OpenWithRetry(policy));
            Assert.Equal(3, flaky.Opens);

            flaky = new FlakyConnection(1, () => new InvalidOperationException());
            Assert.Throws<InvalidOperationException>(() => flaky.OpenWithRetry(policy));
            Assert.Equal(1, flaky.Opens);

            Assert.Same(RetryPolicySettingsFactory.AzureSql, RetryPolicySettingsFactory.GetRetryPolicy(DataServerVersion.AzureSql110));
            Assert.Same(RetryPolicySettingsFactory.MicrosoftSql, RetryPolicySettingsFactory.GetRetryPolicy(DataServerVersion.MsSql140));
            Assert.Same(RetryPolicySettingsFactory.NoRetry, RetryPolicySettingsFactory.GetRetryPolicy(DataServerVersion.Jet40));
        }

        private sealed class FlakyConnection : DbConnection
        {
            private readonly Func<Exception> _error;
            private int _failures;
            public int Opens;

            public FlakyConnection(int failures, Func<Exception> error) { _failures = failures; _error = error; }

            public override void Open() { Opens++; if (_failures-- > 0) throw _error(); }
            public override string ConnectionString { get; set; }
            public override string Database => "";
            public override string DataSource => "";
            public override string ServerVersion => "";
            public override ConnectionState State => ConnectionState.Closed;
            public override void ChangeDatabase(string databaseName) { }
            public override void Close() { }
            protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) => throw new NotSupportedException();
            protected override DbCommand CreateDbCommand() => throw new NotSupportedException();
        }
    }
}
