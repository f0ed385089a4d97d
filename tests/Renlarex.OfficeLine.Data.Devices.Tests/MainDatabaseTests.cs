/*
 * Runs the main device against a separately started SQL Server executable. StartServer picks a
 * free loopback port, launches the executable under mono with a fresh data folder and the main
 * database scripts, and waits for its first output line. The test then opens the device, draws
 * TANs and saves an article. Its finally block clears the connection pools, kills the process and
 * deletes the folder, in that order.
 */
using System;
using System.Data.SqlClient;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Net.Sockets;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Schema;
using Xunit;

namespace Renlarex.OfficeLine.Data.Devices.Tests
{
    // The main database as its scripts (src/RemotingLibrary/sql) make it, on the SQL Server stand-in (stubs/SqlServer)
    // started here on a free port with a data folder of its own.
    public class MainDatabaseTests
    {
        /// <summary>
        /// Returns the running process; the caller owns it and must kill it and wait for it to
        /// exit.
        /// </summary>
        private static Process StartServer(string folder, out int port)
        {
            // Port 0 asks the OS for any free port. The listener is stopped at once so the server
            // process can bind the same number.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            // tests/X/bin/<configuration>/net48 -> the tree's root
            var bin = new DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory.TrimEnd('/', '\\'));
            // Five Parent steps climb from net48 through the configuration folder, bin, the test
            // project and tests to the root. A different output layout breaks this path.
            var root = bin.Parent.Parent.Parent.Parent.Parent.FullName;
            // The executable is taken from the same configuration and target folder names as the
            // test's own output, e.g. stubs/SqlServer/bin/Debug/net48/SqlServer.exe for a Debug
            // build.
            var exe = Path.Combine(root, "stubs", "SqlServer", "bin", bin.Parent.Name, bin.Name, "SqlServer.exe");
            var scripts = Path.Combine(root, "src", "RemotingLibrary", "sql");
            // Arguments give the port, the data folder, the script folder for database OLDemoMain,
            // and a login for pdm, the user the test later opens with an empty password.
            // Redirecting output requires UseShellExecute false.
            var server = Process.Start(new ProcessStartInfo("mono",
                $"\"{exe}\" -port:{port} \"-data:{folder}\" \"-scripts:OLDemoMain={scripts}\" -login:pdm:")
            { UseShellExecute = false, RedirectStandardOutput = true });
            // Blocking on the first line waits until the server listens; without it the device
            // could connect before the port is open.
            server.StandardOutput.ReadLine(); // "... listening on 127.0.0.1:<port>"
            return server;
        }

        [Fact]
        public void TansCountPerTableAndCompanyAndASavedArticleHasItsVariantZero()
        {
            // A GUID-named temp folder keeps each run's database files apart, and the folder is
            // deleted afterwards.
            var folder = Path.Combine(Path.GetTempPath(), "oldemomain-" + Guid.NewGuid().ToString("N"));
            var server = StartServer(folder, out int port);
            try
            {
                // The port follows a comma, the SQL Server form for host plus port.
                var settings = new DataSourceSettings { Name = "OLDemo", Description = "Demo", ServerName = "127.0.0.1," + port, DatabaseName = "OLDemoMain", ServerVersion = DataServerVersion.MsSql110 };
                using (var main = new MainDevice(settings, new DataConnectionSettings()))
                {
                    main.UserName = "pdm";
                    Assert.True(main.Open(new NamePasswordCredential("pdm", "")));

                    // TANs count per table and company. KHKPpsRessourcenPositionen for company 1
                    // gives 1, then 2, and later 3. Company 2 starts again at 1, and the AG table
                    // keeps its own counter, which starts at 1.
                    Assert.Equal(new[] { 1, 2, 1, 1, 3 }, new[]
                    {
                        main.GetTan("KHKPpsRessourcenPositionen", 1), main.GetTan("KHKPpsRessourcenPositionen", 1),
                        main.GetTan("KHKPpsRessourcenPositionen", 2), main.GetTan("KHKPpsRessourcenAGPositionen", 1),
                        main.GetTan("KHKPpsRessourcenPositionen", 1)
                    });

                    // The article carries only what its table demands; the variant row is the database's own.
                    var article = main.Entities.Artikel.Create("100001", 1);
                    // Fills each required, writable column still null with "N" for strings or with
                    // zero converted to the column type, so the insert meets the table's non-null
                    // columns without naming them.
                    foreach (ColumnInfo column in MainEntityTableInfo.GetInfoArtikel().Columns)
                        if (!column.AllowDBNull && !column.IsReadOnly && article.Container[column.Name] == null)
                            article.Container[column.Name] = column.DataType == typeof(string) ? (object)"N" : Convert.ChangeType(0, column.DataType);
                    Assert.True(article.TrySave().IsSucceeded);

                    // Looked up by article number, company and variant 0.
                    Assert.NotNull(main.Entities.ArtikelVarianten.GetItem("100001", 1, 0));
                }
            }
            finally
            {
                // Clearing the pools first drops pooled connections to the server that is about to
                // be killed.
                SqlConnection.ClearAllPools();
                server.Kill();
                // Waiting for exit lets the process let go of the data folder before it is
                // deleted.
                server.WaitForExit();
                Directory.Delete(folder, true);
            }
        }
    }
}
