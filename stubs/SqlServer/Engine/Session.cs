// Stand-in for Microsoft SQL Server: one session per TDS connection (MARS sessions share it). It runs T-SQL
// batches and RPCs on its own SQLite connection (WAL mode, busy timeout), so several connections work at once.
//
// Results: one Result per statement that SQL Server answers with a result set or a DONE count. A result set has
// Columns (Rows hold .NET values of each column's type: int, short, byte, long, bool, decimal, double, float,
// DateTime, string, byte[], Guid; DBNull.Value for NULL) and RowsAffected = its row count (DONE of a SELECT);
// INSERT/UPDATE/DELETE give Columns = null and RowsAffected = the rows changed (-1 under SET NOCOUNT ON).
// Column.Size: characters for char types, bytes otherwise; -1 for (max). An RPC by name ends with a Result
// with IsProc, ReturnStatus and OutputParameters. A failing statement gives a Result with Error; constraint and
// conversion errors end only that statement (as on SQL Server), other errors end the batch.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using Microsoft.Data.Sqlite;
using SQLitePCL;

namespace SqlServerStandIn.Engine
{
    public sealed partial class Session : IDisposable
    {
        readonly Server _server;
        readonly string _login;
        SqliteConnection _conn;
        sqlite3 _db;
        object _identity = DBNull.Value;
        int _tranCount;
        bool _noCount, _fmtOnly, _browse;
        int _nextTemp;
        readonly Dictionary<string, TableInfo> _temp = new Dictionary<string, TableInfo>(StringComparer.OrdinalIgnoreCase);

        public Session(Server server, Database database, string login)
        {
            _server = server;
            _login = login;
            Open(database);
        }

        public Database Database { get; private set; }

        public bool InTransaction => _tranCount > 0;

        void Open(Database database)
        {
            if (_conn != null) { _conn.Dispose(); _temp.Clear(); _tranCount = 0; }
            Database = database;
            _conn = new SqliteConnection("Data Source=" + database.Path + ";Pooling=False");
            _conn.Open();
            _db = _conn.Handle;
            // Any lock wait is capped at 30 seconds and then reported as error 1222 (see
            // SqliteError). SQL Server waits indefinitely by default and raises 1222 only after
            // SET LOCK_TIMEOUT, which this stub accepts and ignores.
            raw.sqlite3_busy_timeout(_db, 30000);
            Catalog.Exec(_db, "PRAGMA journal_mode=WAL; PRAGMA synchronous=NORMAL; PRAGMA foreign_keys=ON;");
            Catalog.Exec(_db, "ATTACH ':memory:' AS sys");
            Catalog.Exec(_db, Catalog.Schema);
            Functions.Register(_conn, this);
        }

        internal string Login => _login;
        internal SQLitePCL.sqlite3 Handle => _db;
        internal static string UserName(string login) => login.Equals("sa", StringComparison.OrdinalIgnoreCase) ? "dbo" : login;
        internal Server Server => _server;

        // ---- the API the protocol calls ----

        /// <summary>Runs a SQL batch.</summary>
        public List<Result> ExecuteBatch(string tsql)
        {
            var results = new List<Result>();
            var sc = new Scope();
            try
            {
                var toks = Lexer.Tokenize(tsql);
                // a batch that starts with a procedure name runs it (e.g. "sp_helprolemember 'db_owner'")
                if (toks.Count > 0 && toks[0].IsName && !IsKeyword(toks[0]) && !(toks.Count > 1 && toks[1].K == TK.LParen))
                    toks.Insert(0, new Tok(TK.Word, "EXEC"));
                var nodes = Build(Lexer.SplitStatements(toks));
                Run(nodes, sc, results);
            }
            catch (SqlFail f)
            {
                results.Add(new Result { Error = f.Error });
            }
            catch (Exception x) when (!(x is OutOfMemoryException))
            {
                results.Add(new Result { Error = new SqlError { Number = 50000, Message = x.Message } });
            }
            return results;
        }

        /// <summary>Runs an RPC: sp_executesql / sp_prepexec / sp_execute ... or a procedure by name.</summary>
        public List<Result> ExecuteRpc(string procName, IList<Parameter> parameters)
        {
            var results = new List<Result>();
            try
            {
                var args = parameters.Select(p => new Arg
                {
                    Name = string.IsNullOrEmpty(p.Name) ? null : (p.Name.StartsWith("@", StringComparison.Ordinal) ? p.Name : "@" + p.Name),
                    Value = p.Value ?? DBNull.Value,
                    Type = TypeOfParameter(p),
                    Output = p.IsOutput,
                }).ToList();
                var outcome = CallProcedure(procName, args, new Scope(), results, true);
                var outputs = new List<Parameter>();
                for (int i = 0; i < parameters.Count; i++)
                {
                    if (!parameters[i].IsOutput) continue;
                    var p = parameters[i];
                    outputs.Add(new Parameter { Name = p.Name, Type = p.Type, Size = p.Size, Precision = p.Precision, Scale = p.Scale, IsOutput = true, Value = args[i].Value });
                }
                results.Add(new Result { IsProc = true, ReturnStatus = outcome, OutputParameters = outputs });
            }
            catch (SqlFail f)
            {
                results.Add(new Result { Error = f.Error, IsProc = true });
            }
            catch (Exception x) when (!(x is OutOfMemoryException))
            {
                results.Add(new Result { Error = new SqlError { Number = 50000, Message = x.Message }, IsProc = true });
            }
            return results;
        }

        internal static SqlType TypeOfParameter(Parameter p)
        {
            var t = SqlType.Of(p.Type, p.Size, p.Precision, p.Scale);
            if ((p.Type == SqlDbType.NVarChar || p.Type == SqlDbType.VarChar || p.Type == SqlDbType.VarBinary) && p.Size <= 0) t.Size = -1;
            return t;
        }

        public void BeginTransaction()
        {
            // BEGIN IMMEDIATE takes the SQLite write lock on the whole database file at once. A
            // second session's BEGIN TRAN or write therefore waits for the first transaction to
            // end. On SQL Server, BEGIN TRAN takes no locks, and writers block only on the rows or
            // pages they touch.
            if (_tranCount == 0) Catalog.Exec(_db, "BEGIN IMMEDIATE");
            _tranCount++;
        }

        public void Commit()
        {
            if (_tranCount == 0) throw Fail(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (--_tranCount == 0) Catalog.Exec(_db, "COMMIT");
        }

        public void Rollback()
        {
            if (_tranCount == 0) throw Fail(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            // Any ROLLBACK, including ROLLBACK TRAN with a savepoint name, undoes the whole
            // transaction here. SQL Server rolls back only to the named savepoint and leaves
            // @@TRANCOUNT unchanged.
            _tranCount = 0;
            Catalog.Exec(_db, "ROLLBACK");
        }

        /// <summary>RESETCONNECTION: rolls back, drops temp tables and prepared statements and resets the SET options.</summary>
        public void Reset()
        {
            if (_tranCount > 0) { _tranCount = 0; try { Catalog.Exec(_db, "ROLLBACK"); } catch (InvalidOperationException) { } }
            foreach (var name in _temp.Keys.ToList()) Catalog.Exec(_db, "DROP TABLE IF EXISTS temp." + Quote(name));
            _temp.Clear();
            _prepared.Clear();
            _noCount = _fmtOnly = _browse = false;
            _identity = DBNull.Value;
        }

        public void Dispose()
        {
            if (_conn == null) return;
            if (_tranCount > 0) { try { Catalog.Exec(_db, "ROLLBACK"); } catch (InvalidOperationException) { } }
            _conn.Dispose();
            _conn = null;
        }

        // ---- statements into blocks ----

        abstract class Node { }
        sealed class Simple : Node { public List<Tok> T; }
        sealed class Block : Node { public List<Node> Body = new List<Node>(); }
        sealed class If : Node { public List<Tok> Cond; public Node Then, Else; public bool While; }

        static List<Node> Build(List<List<Tok>> stmts)
        {
            int i = 0;
            var r = new List<Node>();
            while (i < stmts.Count) r.Add(BuildOne(stmts, ref i));
            return r;
        }

        static Node BuildOne(List<List<Tok>> stmts, ref int i)
        {
            var s = stmts[i++];
            if (s[0].Is("BEGIN") && s.Count == 1)
            {
                var b = new Block();
                while (i < stmts.Count && !(stmts[i][0].Is("END") && stmts[i].Count == 1)) b.Body.Add(BuildOne(stmts, ref i));
                i++;
                return b;
            }
            if (s[0].Is("IF") || s[0].Is("WHILE"))
            {
                if (i >= stmts.Count) throw Fail(102, "Incorrect syntax near '" + s[s.Count - 1].V + "'.");
                var n = new If { Cond = s.GetRange(1, s.Count - 1), While = s[0].Is("WHILE") };
                n.Then = BuildOne(stmts, ref i);
                if (!n.While && i < stmts.Count && stmts[i][0].Is("ELSE"))
                {
                    var e = stmts[i];
                    if (e.Count > 1) { stmts[i] = e.GetRange(1, e.Count - 1); n.Else = BuildOne(stmts, ref i); }
                    else { i++; n.Else = BuildOne(stmts, ref i); }
                }
                return n;
            }
            return new Simple { T = s };
        }

        void Run(List<Node> nodes, Scope sc, List<Result> results)
        {
            foreach (var n in nodes)
            {
                if (sc.Returned) return;
                RunNode(n, sc, results);
            }
        }

        void RunNode(Node n, Scope sc, List<Result> results)
        {
            if (n is Block b) { Run(b.Body, sc, results); return; }
            if (n is If f)
            {
                if (f.While)
                {
                    // Loops stop silently after one million iterations. SQL Server places no such
                    // cap on WHILE.
                    for (int guard = 0; guard < 1000000 && !sc.Returned && Condition(f.Cond, sc); guard++) RunNode(f.Then, sc, results);
                    return;
                }
                if (Condition(f.Cond, sc)) RunNode(f.Then, sc, results);
                else if (f.Else != null) RunNode(f.Else, sc, results);
                return;
            }
            var t = ((Simple)n).T;
            try
            {
                Statement(t, sc, results);
            }
            catch (SqlFail x) when (x.StatementLevel)
            {
                results.Add(new Result { Error = x.Error });
            }
        }

        bool Condition(List<Tok> cond, Scope sc)
        {
            var v = Scalar("CASE WHEN " + Translate(cond, sc) + " THEN 1 ELSE 0 END", sc);
            return v is long l && l == 1;
        }

        static bool IsKeyword(Tok t) =>
            t.K == TK.Word && (new[] { "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "BEGIN", "RETURN", "EXEC", "EXECUTE", "PRINT",
                "USE", "DROP", "CREATE", "ALTER", "GRANT", "REVOKE", "DENY", "WHILE", "TRUNCATE", "COMMIT", "ROLLBACK", "WITH", "SAVE", "RAISERROR", "THROW" })
            .Contains(t.V, StringComparer.OrdinalIgnoreCase);

        // ---- one statement ----

        void Statement(List<Tok> t, Scope sc, List<Result> results)
        {
            var f = t[0];
            string kw = f.K == TK.Word ? f.V.ToUpperInvariant() : "";
            switch (kw)
            {
                case "SELECT": case "WITH": Select(t, sc, results); return;
                case "INSERT": case "UPDATE": case "DELETE": Dml(t, sc, results); return;
                case "DECLARE": Declare(t, sc); return;
                case "SET": Set(t, sc); return;
                case "EXEC": case "EXECUTE": ExecStatement(t, 1, sc, results); return;
                case "RETURN":
                    sc.Return = t.Count > 1 ? System.Convert.ToInt32(SqlType.Of(SqlDbType.Int).ToClr(Scalar(Translate(t.GetRange(1, t.Count - 1), sc), sc))) : 0;
                    sc.Returned = true;
                    return;
                // PRINT is dropped. SQL Server sends its text to the client as an informational
                // message.
                case "PRINT": return;
                case "USE":
                {
                    Database target;
                    try { target = _server.GetDatabase(t[1].V); }
                    catch (Exception x) when (x is ArgumentException || x is InvalidOperationException || x is System.IO.IOException)
                    { throw Fail(911, "Database '" + t[1].V + "' does not exist. Make sure that the name is entered correctly. " + x.Message); }
                    // USE reopens the SQLite connection. Open disposes the old connection and
                    // clears the temp-table map and the transaction count, so #temp tables and
                    // uncommitted work are lost. On SQL Server, temp tables live in tempdb and the
                    // open transaction survives a database switch.
                    Open(target);
                    return;
                }
                case "BEGIN":
                    if (t.Count > 1 && (t[1].Is("TRAN") || t[1].Is("TRANSACTION"))) { BeginTransaction(); return; }
                    break;
                case "COMMIT": Commit(); return;
                case "ROLLBACK": Rollback(); return;
                // SAVE TRAN creates no savepoint here; on SQL Server it marks a point that
                // ROLLBACK TRAN name can return to.
                case "SAVE": return;
                case "CREATE": case "DROP": case "ALTER": case "TRUNCATE": Ddl(t, sc); return;
                case "GRANT": case "REVOKE": case "DENY": return;   // no permissions here: every user may do everything
                case "RAISERROR": case "THROW":
                {
                    var parts = t.Count > 1 && t[1].K == TK.LParen ? SplitCommas(t, 2, Close(t, 1)) : SplitCommas(t, 1, t.Count);
                    string msg = parts.Count > (kw == "THROW" ? 1 : 0) ? System.Convert.ToString(Scalar(Emit(t, parts[kw == "THROW" ? 1 : 0].Item1, parts[kw == "THROW" ? 1 : 0].Item2, sc), sc)) : "";
                    // Both RAISERROR and THROW always raise error 50000 and end the batch.
                    // Severity, state, the THROW error number and RAISERROR's formatting arguments
                    // are all ignored. On SQL Server, THROW keeps its given number, RAISERROR with
                    // severity 10 or lower is only informational, and RAISERROR with severity 11
                    // to 16 outside TRY lets the batch continue.
                    throw Fail(50000, msg);
                }
            }
            throw Fail(102, "Incorrect syntax near '" + f.V + "'.");
        }

        void Declare(List<Tok> t, Scope sc)
        {
            foreach (var part in SplitCommas(t, 1, t.Count))
            {
                int i = part.Item1;
                string name = t[i++].V;
                if (i < part.Item2 && t[i].Is("AS")) i++;
                // SQL Server supports DECLARE @t TABLE; this stub rejects it with error 102.
                if (i < part.Item2 && t[i].Is("TABLE")) throw Fail(102, "Table variables are not supported by this server.");
                var type = SqlType.Parse(t, ref i);
                if (type == null) throw Fail(2715, "Column, parameter, or variable " + name + ": Cannot find data type " + t[i - 1].V + ".");
                var v = new Var { Type = type, Value = DBNull.Value };
                sc.Vars[name] = v;
                if (i < part.Item2 && t[i].IsOp("="))
                    v.Value = ConvertTo(type, Scalar(Emit(t, i + 1, part.Item2, sc), sc));
            }
        }

        object ConvertTo(SqlType type, object v)
        {
            try { return type.ToClr(v); }
            catch (Exception x) when (x is FormatException || x is InvalidCastException || x is OverflowException)
            {
                throw Fail(245, "Conversion failed when converting the value '" + v + "' to data type " + type.Name + ".", true);
            }
        }

        void Set(List<Tok> t, Scope sc)
        {
            if (t.Count > 1 && t[1].K == TK.Var)
            {
                Var v;
                if (!sc.Vars.TryGetValue(t[1].V, out v)) throw Fail(137, "Must declare the scalar variable \"" + t[1].V + "\".");
                string op = t[2].V;
                string expr = Emit(t, 3, t.Count, sc);
                if (op != "=") expr = "@" + t[1].V.Substring(1) + (op == "+=" && v.Type.IsString ? " || " : " " + op[0] + " ") + "(" + expr + ")";
                v.Value = ConvertTo(v.Type, Scalar(expr, sc));
                return;
            }
            string opt = t.Count > 1 ? t[1].V.ToUpperInvariant() : "";
            bool on = t.Count > 2 && t[t.Count - 1].Is("ON");
            switch (opt)
            {
                case "NOCOUNT": _noCount = on; break;
                case "FMTONLY": _fmtOnly = on; break;
                case "NO_BROWSETABLE": _browse = on; break;
                // These options are accepted and have no effect. In particular, SET ROWCOUNT does
                // not limit rows, XACT_ABORT does not abort on error, IDENTITY_INSERT does not
                // gate explicit identity values, and IMPLICIT_TRANSACTIONS opens no transaction,
                // all of which change behaviour on SQL Server.
                case "TRANSACTION": case "XACT_ABORT": case "ANSI_NULLS": case "QUOTED_IDENTIFIER": case "ANSI_WARNINGS": case "ANSI_PADDING":
                case "ARITHABORT": case "CONCAT_NULL_YIELDS_NULL": case "DATEFORMAT": case "LANGUAGE": case "TEXTSIZE": case "LOCK_TIMEOUT":
                case "DEADLOCK_PRIORITY": case "IMPLICIT_TRANSACTIONS": case "CURSOR_CLOSE_ON_COMMIT": case "ANSI_NULL_DFLT_ON": case "DATEFIRST":
                case "NUMERIC_ROUNDABORT": case "ANSI_DEFAULTS": case "IDENTITY_INSERT": case "CONTEXT_INFO": case "STATISTICS": case "SHOWPLAN_ALL": case "ROWCOUNT":
                    break;
                default: throw Fail(195, "'" + opt + "' is not a recognized SET option.");
            }
        }

        // ---- SELECT ----

        void Select(List<Tok> t, Scope sc, List<Result> results)
        {
            int sel = 0;
            if (t[0].Is("WITH")) { sel = -1; }
            var items = sel == 0 ? SelectItems(t, 0, t.Count) : new List<Tuple<int, int>>();
            if (items.Count > 0 && t[items[0].Item1].K == TK.Var && items[0].Item2 > items[0].Item1 + 1 && t[items[0].Item1 + 1].IsOp("="))
            {
                AssignSelect(t, items, sc);
                return;
            }
            int into = IndexAtTop(t, "INTO");
            if (into > 0 && sel == 0 && into < t.Count - 1)
            {
                // SELECT ... INTO #t FROM ...: a new table from the result
                string target = t[into + 1].V;
                var rest = t.GetRange(0, into); rest.AddRange(t.GetRange(into + 2, t.Count - into - 2));
                var q0 = Query(Translate(rest, sc), sc, true);
                var built = Columns(q0, rest, sc);
                CreateTableFrom(target, built);
                if (!_noCount) results.Add(new Result { RowsAffected = q0.Rows.Count });
                return;
            }
            var q = Query(Translate(t, sc), sc, true);
            var cols = Columns(q, t, sc);
            var result = new Result { Columns = cols.Item1, Rows = _fmtOnly ? new List<object[]>() : cols.Item2, KeyInfo = _browse };
            result.RowsAffected = _noCount || _fmtOnly ? -1 : result.Rows.Count;
            results.Add(result);
        }

        static int IndexAtTop(List<Tok> t, string word)
        {
            int d = 0;
            for (int i = 0; i < t.Count; i++)
            {
                if (t[i].K == TK.LParen) d++; else if (t[i].K == TK.RParen) d--;
                else if (d == 0 && t[i].Is(word)) return i;
            }
            return -1;
        }

        void AssignSelect(List<Tok> t, List<Tuple<int, int>> items, Scope sc)
        {
            var targets = new List<Var>();
            var nt = new List<Tok> { t[0] };
            int last = items[items.Count - 1].Item2;
            for (int k = 0; k < items.Count; k++)
            {
                var it = items[k];
                Var v;
                if (!sc.Vars.TryGetValue(t[it.Item1].V, out v)) throw Fail(137, "Must declare the scalar variable \"" + t[it.Item1].V + "\".");
                targets.Add(v);
                if (k > 0) nt.Add(new Tok(TK.Comma, ","));
                nt.AddRange(t.GetRange(it.Item1 + 2, it.Item2 - it.Item1 - 2));
            }
            int after = last;
            nt.AddRange(t.GetRange(after, t.Count - after));
            var q = Query(Translate(nt, sc), sc, true);
            foreach (var row in q.Rows)
                for (int k = 0; k < targets.Count; k++) targets[k].Value = ConvertTo(targets[k].Type, row[k]);
        }

        // ---- INSERT / UPDATE / DELETE ----

        void Dml(List<Tok> t, Scope sc, List<Result> results)
        {
            if (_fmtOnly) return;
            string kw = t[0].V.ToUpperInvariant();
            int ti = 1;
            if (kw == "INSERT" && t[1].Is("INTO")) ti = 2;
            if (kw == "DELETE" && t[1].Is("FROM")) ti = 2;
            if (kw == "UPDATE" || kw == "DELETE")
            {
                // SQL Server accepts TOP (n) in UPDATE and DELETE; this stub fails with error 102.
                if (t[ti].Is("TOP")) throw Fail(102, "UPDATE TOP / DELETE TOP are not supported by this server.");
            }
            int te = ti;
            while (te + 2 < t.Count && t[te + 1].K == TK.Dot) te += (t[te + 2].K == TK.Dot ? 3 : 2);
            string table = t[te].V;
            var nt = new List<Tok>(t);
            if (kw == "INSERT" && ti == 1) nt.Insert(1, new Tok(TK.Word, "INTO"));
            if (kw == "UPDATE") StripSetQualifiers(nt);
            if (kw == "INSERT")
            {
                int exec = IndexAtTop(nt, "EXEC"); if (exec < 0) exec = IndexAtTop(nt, "EXECUTE");
                if (exec > 0) { InsertExec(nt, exec, table, sc, results); return; }
            }
            var info = TableOf(table);
            // Only triggers that list INSERT are ever fired, and only for INSERT statements.
            // UPDATE and DELETE run no triggers here, whereas SQL Server fires AFTER UPDATE and
            // AFTER DELETE triggers as well, with the deleted pseudo-table.
            var triggers = kw == "INSERT" && info != null ? info.Triggers.Where(m => TriggerEvents(m).Contains("INSERT")).ToList() : new List<Module>();
            string sql = Translate(nt, sc);
            int changes;
            if (triggers.Count > 0)
            {
                Catalog.Exec(_db, "SAVEPOINT tsql_trigger");
                try
                {
                    var q = Query(sql + " RETURNING rowid", sc, true);
                    changes = q.Rows.Count;
                    AfterInsert(info, sc, changes);
                    string temp = "__inserted_" + (++_nextTemp);
                    Catalog.Exec(_db, "CREATE TEMP TABLE " + Quote(temp) + " AS SELECT * FROM " + Quote(info.Name) + " WHERE rowid IN (" +
                                      string.Join(",", q.Rows.Select(r => Literal(r[0]))) + ")");
                    try
                    {
                        foreach (var trg in triggers) RunTrigger(trg, temp);
                    }
                    finally
                    {
                        Catalog.Exec(_db, "DROP TABLE IF EXISTS temp." + Quote(temp));
                    }
                    Catalog.Exec(_db, "RELEASE tsql_trigger");
                }
                catch
                {
                    Catalog.Exec(_db, "ROLLBACK TO tsql_trigger; RELEASE tsql_trigger");
                    throw;
                }
            }
            else
            {
                changes = Query(sql, sc, false).Changes;
                if (kw == "INSERT" && info != null) AfterInsert(info, sc, changes);
            }
            results.Add(new Result { RowsAffected = _noCount ? -1 : changes });
        }

        void AfterInsert(TableInfo info, Scope sc, int changes)
        {
            var idc = info.IdentityCol;
            if (idc == null || changes == 0) return;
            var id = Catalog.Rows(_db, "SELECT " + Quote(idc.Name) + " FROM " + Quote(info.Name) + " WHERE rowid = last_insert_rowid()");
            if (id.Count == 0) return;
            sc.ScopeIdentity = _identity = id[0][0] == null ? (object)DBNull.Value : System.Convert.ToDecimal(id[0][0]);
        }

        static void StripSetQualifiers(List<Tok> t)
        {
            int set = IndexAtTop(t, "SET");
            if (set < 0) return;
            int d = 0;
            bool atItem = true;
            for (int i = set + 1; i < t.Count; i++)
            {
                var k = t[i];
                if (k.K == TK.LParen) d++; else if (k.K == TK.RParen) d--;
                if (d == 0 && (k.Is("FROM") || k.Is("WHERE") || k.Is("OUTPUT"))) return;
                if (d == 0 && atItem && k.IsName && i + 3 < t.Count && t[i + 1].K == TK.Dot && t[i + 2].IsName && t[i + 3].IsOp("="))
                { t.RemoveRange(i, 2); }
                atItem = d == 0 && k.K == TK.Comma;
            }
        }

        void InsertExec(List<Tok> t, int exec, string table, Scope sc, List<Result> results)
        {
            var inner = new List<Result>();
            ExecStatement(t, exec + 1, sc, inner);
            var err = inner.FirstOrDefault(r => r.Error != null);
            if (err != null) throw new SqlFail(err.Error, false);
            var rows = inner.Where(r => r.Columns != null).SelectMany(r => r.Rows).ToList();
            string cols = "";
            int cl = 3;
            if (t[cl].K == TK.LParen) cols = " (" + Emit(t, cl + 1, Close(t, cl), sc) + ")";
            foreach (var row in rows)
                Query("INSERT INTO " + Quote(table) + cols + " VALUES (" +
                      string.Join(",", row.Select(Literal)) + ")", sc, false);
            results.Add(new Result { RowsAffected = _noCount ? -1 : rows.Count });
        }

        // ---- running SQLite ----

        internal sealed class QueryResult
        {
            public List<string> Names = new List<string>();
            public List<string> Tables = new List<string>();
            public List<string> Origins = new List<string>();
            public List<string> Databases = new List<string>();
            public List<object[]> Rows = new List<object[]>();
            public int Changes;
        }

        object Scalar(string expr, Scope sc)
        {
            var q = Query("SELECT " + expr, sc, true);
            return q.Rows.Count > 0 ? q.Rows[0][0] : null;
        }

        internal QueryResult Query(string sql, Scope sc, bool rows)
        {
            if (sql.IndexOf("sys", StringComparison.OrdinalIgnoreCase) >= 0 && System.Text.RegularExpressions.Regex.IsMatch(sql, @"\bsys\s*\.", System.Text.RegularExpressions.RegexOptions.IgnoreCase))
                SysTables.Refresh(this, _db);
            sqlite3_stmt st;
            string tail;
            if (raw.sqlite3_prepare_v2(_db, sql, out st, out tail) != raw.SQLITE_OK) throw SqliteError(sql);
            var q = new QueryResult();
            using (st)
            {
                int np = raw.sqlite3_bind_parameter_count(st);
                for (int i = 1; i <= np; i++)
                {
                    string pn = raw.sqlite3_bind_parameter_name(st, i).utf8_to_string();
                    Var v;
                    if (pn == null || !sc.Vars.TryGetValue("@" + pn.Substring(1), out v))
                        throw Fail(137, "Must declare the scalar variable \"" + pn + "\".");
                    Catalog.Bind(st, i, v.Value);
                }
                int n = raw.sqlite3_column_count(st);
                for (int i = 0; i < n; i++)
                {
                    q.Names.Add(raw.sqlite3_column_name(st, i).utf8_to_string());
                    q.Tables.Add(raw.sqlite3_column_table_name(st, i).utf8_to_string());
                    q.Origins.Add(raw.sqlite3_column_origin_name(st, i).utf8_to_string());
                    q.Databases.Add(raw.sqlite3_column_database_name(st, i).utf8_to_string());
                }
                int rc;
                while ((rc = raw.sqlite3_step(st)) == raw.SQLITE_ROW)
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++) row[i] = Catalog.Value(st, i);
                    q.Rows.Add(row);
                }
                if (rc != raw.SQLITE_DONE) throw SqliteError(sql);
                q.Changes = raw.sqlite3_changes(_db);
            }
            return q;
        }

        /// <summary>Result columns with SQL Server types, and the rows converted to them.</summary>
        Tuple<List<Column>, List<object[]>> Columns(QueryResult q, List<Tok> t, Scope sc)
        {
            var items = t[0].Is("SELECT") ? SelectItems(t, 0, t.Count) : new List<Tuple<int, int>>();
            bool itemsMatch = items.Count == q.Names.Count && !items.Any(it => it.Item2 - it.Item1 >= 1 && t[it.Item2 - 1].IsOp("*"));
            var cols = new List<Column>();
            var types = new List<SqlType>();
            for (int i = 0; i < q.Names.Count; i++)
            {
                var col = new Column { Name = q.Names[i], Nullable = true };
                SqlType type = null;
                TableInfo ti = q.Tables[i] != null ? (q.Tables[i].StartsWith("__inserted_", StringComparison.Ordinal) ? null : TableOf(q.Tables[i])) : null;
                if (q.Databases[i] == "sys") ti = null;
                var ci = ti?.Col(q.Origins[i]);
                var vc = SysTables.View(q.Databases[i], q.Tables[i])?.Col(q.Origins[i]);
                if (vc != null) type = vc.Type;
                if (itemsMatch && (ci != null || vc != null) && NoAliasName(t, items[i]) != null) col.Name = NoAliasName(t, items[i]);
                if (ci != null)
                {
                    type = ci.Type;
                    col.Nullable = ci.Nullable;
                    col.IsIdentity = ci.Identity;
                    col.BaseTable = ti.Name;
                    col.BaseColumn = ci.Name;
                    col.IsKey = ti.KeyCols.Contains(ci.Name, StringComparer.OrdinalIgnoreCase);
                }
                else if (itemsMatch && type == null)
                {
                    type = TypeOf(t, items[i].Item1, items[i].Item2, sc);
                    if (NoAlias(t, items[i])) col.Name = "";
                }
                if (type == null) type = TypeFromValues(q.Rows, i);
                col.Type = type.Db;
                col.Size = type.Size;
                col.Precision = type.Precision;
                col.Scale = type.Scale;
                col.IsRowVersion = type.Db == SqlDbType.Timestamp;
                cols.Add(col);
                types.Add(type);
            }
            var rows = new List<object[]>(q.Rows.Count);
            foreach (var r in q.Rows)
            {
                var o = new object[r.Length];
                for (int i = 0; i < r.Length; i++) o[i] = ConvertTo(types[i], r[i]);
                rows.Add(o);
            }
            return Tuple.Create(cols, rows);
        }

        /// <summary>The name as written of a plain column reference without alias (SQL Server echoes it), or null.</summary>
        static string NoAliasName(List<Tok> t, Tuple<int, int> item)
        {
            int e = item.Item2;
            if (e < t.Count && (t[e].Is("AS") || (t[e].IsName && !NotAlias.Contains(t[e].V)))) return null;
            return t[e - 1].IsName && (e - item.Item1 == 1 || t[e - 2].K == TK.Dot) ? t[e - 1].V : null;
        }

        bool NoAlias(List<Tok> t, Tuple<int, int> item)
        {
            int e = item.Item2;
            if (e < t.Count && (t[e].Is("AS") || (t[e].IsName && !NotAlias.Contains(t[e].V)))) return false;
            // a plain column reference keeps its name
            return !(t[e - 1].IsName && (e - item.Item1 == 1 || t[e - 2].K == TK.Dot));
        }

        static SqlType TypeFromValues(List<object[]> rows, int i)
        {
            object v = rows.Select(r => r[i]).FirstOrDefault(x => x != null);
            switch (v)
            {
                case long l:
                    return rows.All(r => r[i] == null || ((long)r[i] >= int.MinValue && (long)r[i] <= int.MaxValue)) ? SqlType.Of(SqlDbType.Int) : SqlType.Of(SqlDbType.BigInt);
                case double _: return SqlType.Of(SqlDbType.Float);
                case byte[] _: return SqlType.Of(SqlDbType.VarBinary, 8000);
                default: return SqlType.Of(SqlDbType.NVarChar, 4000);
            }
        }

        // ---- errors ----

        internal sealed class SqlFail : Exception
        {
            public readonly SqlError Error;
            public readonly bool StatementLevel;
            public SqlFail(SqlError e, bool statementLevel) : base(e.Message) { Error = e; StatementLevel = statementLevel; }
        }

        internal static SqlFail Fail(int number, string message, bool statementLevel = false) =>
            new SqlFail(new SqlError { Number = number, Message = message }, statementLevel);

        SqlFail SqliteError(string sql)
        {
            int code = raw.sqlite3_extended_errcode(_db);
            string msg = raw.sqlite3_errmsg(_db).utf8_to_string();
            string verb = sql.TrimStart().Split(' ')[0].ToUpperInvariant();
            if (verb != "INSERT" && verb != "UPDATE" && verb != "DELETE") verb = "INSERT";
            string db = Database.Name;
            var m = System.Text.RegularExpressions.Regex.Match(msg, @"constraint failed: ([^.\s]+)\.([^,\s]+)");
            string table = m.Success ? m.Groups[1].Value : "", column = m.Success ? m.Groups[2].Value : "";
            switch (code)
            {
                case raw.SQLITE_CONSTRAINT_NOTNULL:
                    return Fail(515, "Cannot insert the value NULL into column '" + column + "', table '" + db + ".dbo." + table +
                                     "'; column does not allow nulls. " + verb + " fails.", true);
                case raw.SQLITE_CONSTRAINT_PRIMARYKEY:
                case raw.SQLITE_CONSTRAINT_UNIQUE:
                {
                    var cols = System.Text.RegularExpressions.Regex.Matches(msg, @"[^\s.,:]+\.([^\s,]+)").Cast<System.Text.RegularExpressions.Match>()
                        .Select(x => x.Groups[1].Value).ToList();
                    var ti = TableOf(table);
                    var c = ti?.Constraints.FirstOrDefault(k => k.Cols.Count == cols.Count && k.Cols.All(x => cols.Contains(x, StringComparer.OrdinalIgnoreCase)));
                    if (c != null && c.Kind == "UX")
                        return Fail(2601, "Cannot insert duplicate key row in object 'dbo." + ti.Name + "' with unique index '" + c.Name + "'.", true);
                    return Fail(2627, "Violation of " + (c != null && c.Kind == "UQ" ? "UNIQUE KEY" : "PRIMARY KEY") + " constraint '" +
                                      (c?.Name ?? "PK_" + table) + "'. Cannot insert duplicate key in object 'dbo." + (ti?.Name ?? table) + "'.", true);
                }
                case raw.SQLITE_CONSTRAINT_FOREIGNKEY:
                    return Fail(547, verb == "DELETE"
                        ? "The DELETE statement conflicted with the REFERENCE constraint. The conflict occurred in database '" + db + "'."
                        : "The " + verb + " statement conflicted with the FOREIGN KEY constraint. The conflict occurred in database '" + db + "'.", true);
                case raw.SQLITE_CONSTRAINT_CHECK:
                    if (msg.Contains("__len_")) return Fail(8152, "String or binary data would be truncated.", true);
                    return Fail(547, "The " + verb + " statement conflicted with the CHECK constraint. The conflict occurred in database '" + db + "'.", true);
                case raw.SQLITE_BUSY: case raw.SQLITE_LOCKED:
                    // Also reached when a write cannot get the file lock within the 30-second busy
                    // timeout. The error is batch-level, unlike SQL Server, where error 1222 ends
                    // only the statement.
                    return Fail(1222, "Lock request time out period exceeded.");
            }
            if (msg.StartsWith("no such table: ", StringComparison.Ordinal))
                return Fail(208, "Invalid object name '" + msg.Substring(15).Replace("main.", "") + "'.");
            if (msg.StartsWith("no such column: ", StringComparison.Ordinal))
                return Fail(207, "Invalid column name '" + msg.Substring(16) + "'.");
            if (msg.Contains("syntax error")) return Fail(102, "Incorrect syntax: " + msg + " [" + sql.Trim() + "]");
            return Fail(50000, msg + " [" + sql.Trim() + "]");
        }
    }

    internal sealed class Var
    {
        public SqlType Type;
        public object Value;
    }

    internal sealed class Scope
    {
        public readonly Dictionary<string, Var> Vars = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        public object ScopeIdentity = DBNull.Value;
        public int? Return;
        public bool Returned;
        public string Inserted;
    }

    internal sealed class Arg
    {
        public string Name;     // @name, or null when positional
        public object Value;
        public SqlType Type;
        public bool Output;
        public string Target;   // the caller's variable for OUTPUT (EXEC ... @x OUTPUT)
    }
}
