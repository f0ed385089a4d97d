// Stand-in for Microsoft SQL Server: one session per TDS connection; runs T-SQL batches and RPCs.
using System;
using System.Collections.Generic;

namespace SqlServerStandIn.Engine
{
    public sealed class Session : IDisposable
    {
        public Session(Server server, Database database, string login)
        {
            Database = database;
        }

        public Database Database { get; private set; }

        public List<Result> ExecuteBatch(string tsql)
        {
            throw new NotImplementedException();
        }

        public List<Result> ExecuteRpc(string procName, IList<Parameter> parameters)
        {
            throw new NotImplementedException();
        }

        public void BeginTransaction() { }
        public void Commit() { }
        public void Rollback() { }
        public bool InTransaction { get; private set; }
        public void Reset() { }
        public void Dispose() { }
    }
}
