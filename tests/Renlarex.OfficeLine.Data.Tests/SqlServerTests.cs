/*
 * Runs the entity layer over ADO.NET against the server program under stubs/SqlServer, which this
 * test starts with a script that creates table T and inserts one row. StartServer picks a free
 * loopback port, writes the script, launches the server under mono and waits for its first output
 * line. The test then fetches the row twice, saves one copy, and expects the save of the older
 * copy to fail as a concurrency error. The finally block stops the server and deletes its folder.
 */
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Tests
{
    // Through the data layer against the SQL Server stand-in (stubs/SqlServer), started here on a free port.
    public class SqlServerTests
    {
        /// <summary>
        /// Answers every entity type with the layout from TableCommandTests, so TestItem maps onto
        /// table T.
        /// </summary>
        private sealed class Tables : IEntityTableInfoProvider
        {
            public ITableInfo GetTableInfo(Type entityType) => TableCommandTests.Table();
        }

        private static Process StartServer(string folder, out int port)
        {
            // Binding to port 0 lets the OS pick a free port. The listener is stopped again so
            // that the server can bind the same number.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();
            Directory.CreateDirectory(Path.Combine(folder, "OLTest"));
            File.WriteAllText(Path.Combine(folder, "OLTest", "1.sql"),
                "CREATE TABLE dbo.T (ID int NOT NULL PRIMARY KEY, Name varchar(50) NULL, [Timestamp] timestamp NOT NULL)\nGO\n" +
                "INSERT INTO dbo.T (ID, Name) VALUES (1, 'old')\nGO\n");

            // tests/X/bin/<configuration>/net48 -> stubs/SqlServer/bin/<configuration>/net48
            var bin = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'));
            // Five Parent steps climb from the framework folder up to the folder that holds tests
            // and stubs. bin.Parent.Name and bin.Name carry the configuration and framework over
            // into the server's output path.
            var exe = Path.Combine(bin.Parent.Parent.Parent.Parent.Parent.FullName, "stubs", "SqlServer", "bin", bin.Parent.Name, bin.Name, "SqlServer.exe");
            var server = Process.Start(new ProcessStartInfo("mono",
                $"\"{exe}\" -port:{port} \"-data:{Path.Combine(folder, "data")}\" \"-scripts:{folder}\" -login:ol:pw")
            { UseShellExecute = false, RedirectStandardOutput = true });
            // The read blocks until the server reports that it is listening, so the connection
            // below cannot start too early. This relies on RedirectStandardOutput being set above.
            server.StandardOutput.ReadLine(); // "... listening on 127.0.0.1:<port>"
            return server;
        }

        [Fact]
        public void FetchedEntityIsSavedOverAdoNetAndAStaleTimestampFailsAsConcurrency()
        {
            var folder = Path.Combine(Path.GetTempPath(), "sqlserver-" + Guid.NewGuid().ToString("N"));
            var server = StartServer(folder, out int port);
            try
            {
                // SqlClient reads "host,port" as a server on that TCP port.
                var settings = new DataSourceSettings { Name = "OLTest", ServerName = "127.0.0.1," + port, DatabaseName = "OLTest", ServerVersion = DataServerVersion.MsSql110 };
                using (var device = new GenericDevice(settings, new DataConnectionSettings(), DeviceBehavior.Server))
                {
                    Assert.True(device.Open(new NamePasswordCredential("ol", "pw")));
                    Assert.IsType<AdoNetConnection>(device.GenericConnection);
                    var adapter = new EntityDeviceAdapter(device, new Tables());
                    var q = new QueryParameterList();
                    q.AddClauseParameter("ID", 1);

                    var item = adapter.Fetch<EntityTests.TestItem>(q);
                    var stale = adapter.Fetch<EntityTests.TestItem>(q);
                    Assert.Equal("old", item.Name);
                    var read = (byte[])item.Container["Timestamp"];
                    // SQL Server timestamp values are eight bytes long.
                    Assert.Equal(8, read.Length);

                    item.Name = "new";
                    Assert.True(item.TrySave().IsSucceeded);
                    Assert.NotEqual(read, (byte[])item.Container["Timestamp"]);

                    // The second copy still holds the version read before the update.
                    stale.Name = "other";
                    Assert.Equal(DataAccessReasonForFailure.Concurrency, stale.TrySave().ReasonForFailure);
                    Assert.Equal("new", adapter.Fetch<EntityTests.TestItem>(q).Name);
                }
            }
            finally
            {
                // Pooled connections stay open after the device is disposed, so clearing the pools
                // closes them before the kill. WaitForExit lets the process end before its data
                // folder is deleted.
                SqlConnection.ClearAllPools();
                server.Kill();
                server.WaitForExit();
                Directory.Delete(folder, true);
            }
        }
    }
}
