// Stand-in for Microsoft SQL Server, which can't be had here: a TDS server for the ERP's SqlClient connections
// (MARS included) whose statements run on SQLite, one database file per database name in the data folder.
//   mono SqlServer.exe [-port:1433] [-data:folder] [-scripts:folder]... [-login:user:password]...
// It listens on 127.0.0.1 and serves every connection on its own thread.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using SqlServerStandIn.Engine;
using SqlServerStandIn.Tds;

namespace SqlServerStandIn
{
    internal static class Program
    {
        private static int Main(string[] args)
        {
            int port = 1433;
            string data = "data";
            var scripts = new List<string>();
            var logins = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            foreach (var arg in args)
            {
                int colon = arg.IndexOf(':');
                string name = colon < 0 ? arg : arg.Substring(0, colon), value = colon < 0 ? "" : arg.Substring(colon + 1);
                switch (name.TrimStart('-', '/').ToLowerInvariant())
                {
                    case "port": port = int.Parse(value); break;
                    case "data": data = value; break;
                    case "scripts": scripts.Add(value); break;
                    case "login":
                        int split = value.IndexOf(':');
                        logins[split < 0 ? value : value.Substring(0, split)] = split < 0 ? "" : value.Substring(split + 1);
                        break;
                    default:
                        Console.Error.WriteLine("usage: SqlServer.exe [-port:1433] [-data:folder] [-scripts:folder]... [-login:user:password]...");
                        return 2;
                }
            }
            Directory.CreateDirectory(data);
            var server = new Server(Path.GetFullPath(data), scripts);
            // a login given on the command line, or one the server's own scripts made
            Func<string, string, bool> checkLogin = (user, password) =>
            {
                string known;
                return logins.TryGetValue(user, out known) ? known == password : server.CheckLogin(user, password);
            };
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" + port);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                var connection = new TdsConnection(client, server, checkLogin);
                new Thread(connection.Run) { IsBackground = true }.Start();
            }
        }
    }
}
