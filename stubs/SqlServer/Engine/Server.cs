// Stand-in for Microsoft SQL Server: the server side of the engine. One Server per process. Each database is one
// SQLite file, <data folder>/<name lower case>.db; its tables keep their declared T-SQL types in side tables
// (__tsql_columns, __tsql_constraints, __tsql_modules, __tsql_meta), so result types and checks survive restarts.
//
// Scripts: a database is created (file missing) the first time a login asks for it, and then runs its scripts,
// plain T-SQL with GO separators, in file name order. A script folder given as "path" holds one subfolder per
// database (path/<DatabaseName>/*.sql, name matched case-insensitively); one given as "DatabaseName=path" runs all
// *.sql directly in path for that database.
//
// Logins: the third constructor argument lists "login:password[:role,role...]". A role "sysadmin" is the server
// role (sp_helpsrvrolemember, IS_SRVROLEMEMBER); every other role is a database role the login's user holds in
// every database (sys.database_principals, sp_helprolemember). Every login is a user of every database. A login
// that is sysadmin maps to the database user dbo. With the two-argument constructor the server knows no login.
// CREATE LOGIN, sp_addrolemember, sp_droprolemember and sp_password change the logins while the process runs.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using SQLitePCL;

namespace SqlServerStandIn.Engine
{
    public sealed class Server
    {
        readonly string _dataFolder;
        readonly List<string> _scriptFolders;
        readonly Dictionary<string, Database> _databases = new Dictionary<string, Database>(StringComparer.OrdinalIgnoreCase);
        internal readonly Dictionary<string, Login> Logins = new Dictionary<string, Login>(StringComparer.OrdinalIgnoreCase);
        internal readonly HashSet<string> CustomRoles = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
        internal readonly object Sync = new object();

        static Server()
        {
            Batteries_V2.Init();
        }

        public Server(string dataFolder, IList<string> scriptFolders) : this(dataFolder, scriptFolders, null)
        {
        }

        /// <param name="logins">"login:password[:role,role...]" each.</param>
        public Server(string dataFolder, IList<string> scriptFolders, IList<string> logins)
        {
            _dataFolder = dataFolder;
            Directory.CreateDirectory(dataFolder);
            _scriptFolders = new List<string>(scriptFolders ?? new string[0]);
            foreach (var spec in logins ?? new string[0])
            {
                var parts = spec.Split(new[] { ':' }, 3);
                var login = new Login { Name = parts[0], Password = parts.Length > 1 ? parts[1] : "" };
                if (parts.Length > 2)
                    login.Roles.AddRange(parts[2].Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(r => r.Trim()));
                Logins[login.Name] = login;
            }
        }

        /// <summary>Opens or creates a database (case-insensitive name); a new one runs its scripts first.</summary>
        public Database GetDatabase(string name)
        {
            lock (_databases)
            {
                Database db;
                if (_databases.TryGetValue(name, out db)) return db;
                if (string.IsNullOrWhiteSpace(name) || name.Contains("..") || name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
                    throw new ArgumentException("Invalid database name '" + name + "'.");
                string path = Path.Combine(_dataFolder, name.ToLowerInvariant() + ".db");
                bool create = !File.Exists(path);
                db = new Database(this, name, path);
                if (create)
                {
                    var scripts = ScriptsOf(name);
                    try
                    {
                        using (var s = new Session(this, db, "sa"))
                        {
                            foreach (var file in scripts)
                            {
                                foreach (var batch in Lexer.SplitGo(File.ReadAllText(file)))
                                {
                                    var err = s.ExecuteBatch(batch).FirstOrDefault(r => r.Error != null);
                                    if (err != null)
                                        throw new InvalidOperationException(Path.GetFileName(file) + ": " + err.Error.Number + " " + err.Error.Message);
                                }
                            }
                        }
                    }
                    catch
                    {
                        foreach (var f in new[] { path, path + "-wal", path + "-shm" }) File.Delete(f);
                        throw;
                    }
                }
                _databases[name] = db;
                return db;
            }
        }

        List<string> ScriptsOf(string database)
        {
            var files = new List<string>();
            foreach (var entry in _scriptFolders)
            {
                int eq = entry.IndexOf('=');
                if (eq > 0 && !Directory.Exists(entry))
                {
                    if (entry.Substring(0, eq).Equals(database, StringComparison.OrdinalIgnoreCase) && Directory.Exists(entry.Substring(eq + 1)))
                        files.AddRange(Directory.GetFiles(entry.Substring(eq + 1), "*.sql").OrderBy(f => Path.GetFileName(f), StringComparer.OrdinalIgnoreCase));
                    continue;
                }
                if (!Directory.Exists(entry)) continue;
                foreach (var dir in Directory.GetDirectories(entry))
                    if (Path.GetFileName(dir).Equals(database, StringComparison.OrdinalIgnoreCase))
                        files.AddRange(Directory.GetFiles(dir, "*.sql").OrderBy(f => Path.GetFileName(f), StringComparer.OrdinalIgnoreCase));
            }
            return files;
        }

        /// <summary>True for a login known to the server with this password.</summary>
        public bool CheckLogin(string login, string password)
        {
            lock (Sync)
            {
                Login l;
                return login != null && Logins.TryGetValue(login, out l) && l.Password == (password ?? "");
            }
        }

        internal bool IsSysAdmin(string login)
        {
            lock (Sync)
            {
                Login l;
                return login.Equals("sa", StringComparison.OrdinalIgnoreCase) ||
                       (Logins.TryGetValue(login, out l) && l.Roles.Any(r => r.Equals("sysadmin", StringComparison.OrdinalIgnoreCase)));
            }
        }

        internal List<Login> LoginList()
        {
            lock (Sync) return Logins.Values.OrderBy(l => l.Name, StringComparer.OrdinalIgnoreCase).ToList();
        }

        /// <summary>
        /// The SID is the MD5 hash of the lower-cased login name, so a login has the same 16 bytes
        /// in every run, whereas SQL Server generates the SID of a SQL login when the login is
        /// created.
        /// </summary>
        internal static byte[] Sid(string login)
        {
            using (var md5 = System.Security.Cryptography.MD5.Create())
                return md5.ComputeHash(System.Text.Encoding.UTF8.GetBytes(login.ToLowerInvariant()));
        }
    }

    internal sealed class Login
    {
        public string Name, Password;
        public readonly List<string> Roles = new List<string>();
    }

    /// <summary>A database: its SQLite file and the T-SQL catalog read from the side tables.</summary>
    public sealed class Database
    {
        public string Name { get; private set; }
        internal readonly string Path;
        internal readonly Server Server;
        Dictionary<string, TableInfo> _tables;
        Dictionary<string, Module> _modules;
        readonly object _sync = new object();

        internal Database(Server server, string name, string path)
        {
            Server = server;
            Name = name;
            Path = path;
        }

        internal void Invalidate()
        {
            lock (_sync) { _tables = null; _modules = null; }
        }

        internal TableInfo Table(sqlite3 db, string name)
        {
            lock (_sync)
            {
                if (_tables == null) Load(db);
                TableInfo t;
                return name != null && _tables.TryGetValue(name, out t) ? t : null;
            }
        }

        internal IEnumerable<TableInfo> Tables(sqlite3 db)
        {
            lock (_sync)
            {
                if (_tables == null) Load(db);
                return _tables.Values.ToList();
            }
        }

        internal Module Module(sqlite3 db, string name)
        {
            lock (_sync)
            {
                if (_modules == null) Load(db);
                Module m;
                return _modules.TryGetValue(name, out m) ? m : null;
            }
        }

        internal IEnumerable<Module> Modules(sqlite3 db)
        {
            lock (_sync)
            {
                if (_modules == null) Load(db);
                return _modules.Values.ToList();
            }
        }

        void Load(sqlite3 db)
        {
            var tables = new Dictionary<string, TableInfo>(StringComparer.OrdinalIgnoreCase);
            var modules = new Dictionary<string, Module>(StringComparer.OrdinalIgnoreCase);
            foreach (var r in Catalog.Rows(db, "SELECT tbl, col, type, nullable, is_identity FROM __tsql_columns ORDER BY tbl, ord"))
            {
                TableInfo t;
                if (!tables.TryGetValue((string)r[0], out t)) tables[(string)r[0]] = t = new TableInfo { Name = (string)r[0] };
                var c = new ColInfo { Name = (string)r[1], Type = SqlType.Parse((string)r[2]), Nullable = (long)r[3] != 0, Identity = (long)r[4] != 0 };
                t.Cols.Add(c);
            }
            foreach (var r in Catalog.Rows(db, "SELECT tbl, name, kind, cols FROM __tsql_constraints"))
            {
                TableInfo t;
                if (!tables.TryGetValue((string)r[0], out t)) continue;
                t.Constraints.Add(new ConstraintInfo { Name = (string)r[1], Kind = (string)r[2], Cols = ((string)r[3]).Split(',').ToList() });
            }
            foreach (var r in Catalog.Rows(db, "SELECT name, kind, tbl, definition FROM __tsql_modules"))
            {
                var m = new Module { Name = (string)r[0], Kind = (string)r[1], Table = r[2] as string, Definition = (string)r[3] };
                modules[m.Name] = m;
                TableInfo t;
                if (m.Kind == "TR" && m.Table != null && tables.TryGetValue(m.Table, out t)) t.Triggers.Add(m);
            }
            _tables = tables;
            _modules = modules;
        }
    }

    internal sealed class TableInfo
    {
        public string Name;
        public readonly List<ColInfo> Cols = new List<ColInfo>();
        public readonly List<ConstraintInfo> Constraints = new List<ConstraintInfo>();
        public readonly List<Module> Triggers = new List<Module>();

        public ColInfo Col(string name) => Cols.FirstOrDefault(c => c.Name.Equals(name, StringComparison.OrdinalIgnoreCase));
        public ColInfo IdentityCol => Cols.FirstOrDefault(c => c.Identity);

        /// <summary>The key columns browse mode reports: the primary key, else the first unique constraint or index.</summary>
        public List<string> KeyCols =>
            (Constraints.FirstOrDefault(c => c.Kind == "PK") ?? Constraints.FirstOrDefault(c => c.Kind == "UQ" || c.Kind == "UX"))?.Cols ?? new List<string>();
    }

    internal sealed class ColInfo
    {
        public string Name;
        public SqlType Type;
        public bool Nullable, Identity;
    }

    internal sealed class ConstraintInfo
    {
        public string Name, Kind;   // PK, UQ (unique constraint), UX (unique index)
        public List<string> Cols;
    }

    internal sealed class Module
    {
        public string Name, Kind, Table, Definition;   // Kind: P (procedure), TR (trigger)
        public object Parsed;
    }

    /// <summary>Plain SQLite access for the catalog.</summary>
    internal static class Catalog
    {
        public const string Schema =
            "CREATE TABLE IF NOT EXISTS __tsql_columns (tbl TEXT COLLATE NOCASE, col TEXT COLLATE NOCASE, ord INTEGER, type TEXT, nullable INTEGER, is_identity INTEGER);" +
            "CREATE TABLE IF NOT EXISTS __tsql_constraints (tbl TEXT COLLATE NOCASE, name TEXT COLLATE NOCASE, kind TEXT, cols TEXT);" +
            "CREATE TABLE IF NOT EXISTS __tsql_modules (name TEXT COLLATE NOCASE PRIMARY KEY, kind TEXT, tbl TEXT COLLATE NOCASE, definition TEXT);" +
            "CREATE TABLE IF NOT EXISTS __tsql_meta (k TEXT COLLATE NOCASE PRIMARY KEY, v INTEGER);" +
            "INSERT OR IGNORE INTO __tsql_meta VALUES ('rowversion', 2000);";

        public static List<object[]> Rows(sqlite3 db, string sql, params object[] args)
        {
            var rows = new List<object[]>();
            sqlite3_stmt st;
            if (raw.sqlite3_prepare_v2(db, sql, out st) != raw.SQLITE_OK) throw new InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string());
            using (st)
            {
                for (int i = 0; i < args.Length; i++) Bind(st, i + 1, args[i]);
                int rc;
                while ((rc = raw.sqlite3_step(st)) == raw.SQLITE_ROW)
                {
                    int n = raw.sqlite3_column_count(st);
                    var row = new object[n];
                    for (int i = 0; i < n; i++) row[i] = Value(st, i);
                    rows.Add(row);
                }
                if (rc != raw.SQLITE_DONE) throw new InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string());
            }
            return rows;
        }

        public static void Exec(sqlite3 db, string sql, params object[] args)
        {
            if (args.Length == 0)
            {
                if (raw.sqlite3_exec(db, sql) != raw.SQLITE_OK) throw new InvalidOperationException(raw.sqlite3_errmsg(db).utf8_to_string());
                return;
            }
            Rows(db, sql, args);
        }

        public static void Bind(sqlite3_stmt st, int i, object v)
        {
            v = SqlType.ToStore(v);
            if (v == null) raw.sqlite3_bind_null(st, i);
            else if (v is long l) raw.sqlite3_bind_int64(st, i, l);
            else if (v is ulong ul) raw.sqlite3_bind_int64(st, i, (long)ul);
            else if (v is double d) raw.sqlite3_bind_double(st, i, d);
            else if (v is byte[] b) raw.sqlite3_bind_blob(st, i, b);
            else raw.sqlite3_bind_text(st, i, Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
        }

        public static object Value(sqlite3_stmt st, int i)
        {
            switch (raw.sqlite3_column_type(st, i))
            {
                case raw.SQLITE_INTEGER: return raw.sqlite3_column_int64(st, i);
                case raw.SQLITE_FLOAT: return raw.sqlite3_column_double(st, i);
                case raw.SQLITE_TEXT: return raw.sqlite3_column_text(st, i).utf8_to_string();
                case raw.SQLITE_BLOB: return raw.sqlite3_column_blob(st, i).ToArray();
                default: return null;
            }
        }
    }
}
