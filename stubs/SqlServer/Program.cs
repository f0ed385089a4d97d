// Stand-in for Microsoft SQL Server, which can't be had here: a TDS server for the ERP's SqlClient connections
// (MARS included) whose statements run on SQLite, one database file per database name in the data folder.
// A script folder holds one subfolder of .sql scripts per database (or is given as Database=folder); a new
// database runs its scripts. Logins come from the command line (role sysadmin: server administrator).
//   mono SqlServer.exe [-port:1433] [-data:folder] [-scripts:folder]... [-login:user:password[:role,...]]...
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
            var logins = new List<string>();
            foreach (var arg in args)
            {
                int colon = arg.IndexOf(':');
                string name = colon < 0 ? arg : arg.Substring(0, colon), value = colon < 0 ? "" : arg.Substring(colon + 1);
                switch (name.TrimStart('-', '/').ToLowerInvariant())
                {
                    case "port": port = int.Parse(value); break;
                    case "data": data = value; break;
                    case "scripts": scripts.Add(value); break;
                    case "login": logins.Add(value); break;
                    default:
                        Console.Error.WriteLine("usage: SqlServer.exe [-port:1433] [-data:folder] [-scripts:folder]... [-login:user:password[:role,...]]...");
                        return 2;
                }
            }
            Directory.CreateDirectory(data);
            var server = new Server(Path.GetFullPath(data), scripts, logins);
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" + port);
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                var connection = new TdsConnection(client, server);
                new Thread(connection.Run) { IsBackground = true }.Start();
            }
        }
    }
}
