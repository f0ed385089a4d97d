// Stand-in for Microsoft SQL Server: the server side of the engine. One Server per process; it keeps
// one SQLite file per database in the data folder and knows the logins.
// (skeleton; work in progress)
using System;
using System.Collections.Generic;

namespace SqlServerStandIn.Engine
{
    public sealed class Server
    {
        public Server(string dataFolder, IList<string> scriptFolders)
        {
        }

        public Database GetDatabase(string name)
        {
            throw new NotImplementedException();
        }

        public bool CheckLogin(string login, string password)
        {
            return false;
        }
    }

    public sealed class Database
    {
        public string Name { get; internal set; }
    }
}
