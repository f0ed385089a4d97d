// Stand-in for Microsoft SQL Server: the catalog views (sys.database_principals, sys.sysusers, sys.schemas,
// sys.objects, sys.tables) and the system procedures the program calls (sp_helprolemember, sp_helpntgroup,
// sp_helpuser, sp_helpsrvrolemember, sp_addrolemember, ...), answered from the server's logins and roles.
// Logins named DOMAIN\name stand for Windows groups (sp_helpntgroup); all others are SQL logins.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using SQLitePCL;

namespace SqlServerStandIn.Engine
{
    internal static class SysTables
    {
        static readonly string[] FixedRoles =
        {
            "db_owner", "db_accessadmin", "db_securityadmin", "db_ddladmin", "db_backupoperator", "db_datareader", "db_datawriter",
            "db_denydatareader", "db_denydatawriter"
        };

        sealed class Principal
        {
            public string Name, Type, TypeDesc, Login;
            public int Id;
            public byte[] Sid;
            public bool Fixed;
        }

        static List<Principal> Principals(Server server, out Dictionary<string, List<string>> members)
        {
            var list = new List<Principal>
            {
                new Principal { Name = "public", Id = 0, Type = "R", TypeDesc = "DATABASE_ROLE" },
                new Principal { Name = "dbo", Id = 1, Type = "S", TypeDesc = "SQL_USER", Login = "sa", Sid = Server.Sid("sa") },
                new Principal { Name = "guest", Id = 2, Type = "S", TypeDesc = "SQL_USER" },
                new Principal { Name = "INFORMATION_SCHEMA", Id = 3, Type = "S", TypeDesc = "SQL_USER" },
                new Principal { Name = "sys", Id = 4, Type = "S", TypeDesc = "SQL_USER" },
            };
            members = new Dictionary<string, List<string>>(StringComparer.OrdinalIgnoreCase);
            foreach (var r in FixedRoles) members[r] = new List<string>();
            members["db_owner"].Add("dbo");
            int id = 5;
            var logins = server.LoginList();
            // Every login except sa becomes a database user here, named after the login, while in
            // SQL Server a login has no user in a database until one is created.
            foreach (var l in logins)
            {
                if (l.Name.Equals("sa", StringComparison.OrdinalIgnoreCase)) continue;
                bool group = l.Name.Contains("\\");
                list.Add(new Principal { Name = l.Name, Id = id++, Type = group ? "G" : "S", TypeDesc = group ? "WINDOWS_GROUP" : "SQL_USER", Login = l.Name, Sid = Server.Sid(l.Name) });
            }
            var custom = new SortedSet<string>(StringComparer.OrdinalIgnoreCase);
            lock (server.Sync) foreach (var r in server.CustomRoles) custom.Add(r);
            foreach (var l in logins)
                foreach (var r in l.Roles)
                {
                    if (r.Equals("sysadmin", StringComparison.OrdinalIgnoreCase)) continue;
                    if (!members.ContainsKey(r)) { members[r] = new List<string>(); custom.Add(r); }
                    if (!members[r].Contains(Session.UserName(l.Name), StringComparer.OrdinalIgnoreCase)) members[r].Add(Session.UserName(l.Name));
                }
            foreach (var r in custom)
            {
                if (!members.ContainsKey(r)) members[r] = new List<string>();
                list.Add(new Principal { Name = r, Id = id++, Type = "R", TypeDesc = "DATABASE_ROLE" });
            }
            int fid = 16384;
            foreach (var r in FixedRoles) list.Add(new Principal { Name = r, Id = fid++, Type = "R", TypeDesc = "DATABASE_ROLE", Fixed = true });
            return list;
        }

        public static void Refresh(Session s, sqlite3 db)
        {
            Dictionary<string, List<string>> members;
            var ps = Principals(s.Server, out members);
            foreach (var kv in Views)
                Catalog.Exec(db, "DROP TABLE IF EXISTS sys." + kv.Key + "; CREATE TABLE sys." + kv.Key + " (" +
                                 string.Join(", ", kv.Value.Cols.Select(c => "\"" + c.Name + "\" " + c.Type.Affinity + (c.Type.IsString ? " COLLATE NOCASE" : ""))) + ")");
            foreach (var p in ps)
            {
                Catalog.Exec(db, "INSERT INTO sys.database_principals VALUES (?, ?, ?, ?, ?, ?, ?, ?)", p.Name, p.Id, p.Type, p.TypeDesc,
                    p.Type == "R" ? null : "dbo", p.Sid, p.Fixed ? 1 : 0, p.Type == "R" ? (object)1 : null);
                Catalog.Exec(db, "INSERT INTO sys.sysusers VALUES (?, ?, ?, ?, ?, 0, ?, ?, ?, ?)", p.Id, p.Name, p.Sid, p.Type == "G" ? 1 : 0, p.Type == "G" ? 1 : 0,
                    p.Type == "S" ? 1 : 0, p.Type == "R" ? 1 : 0, p.Login != null ? 1 : 0, p.Login != null || p.Id == 1 ? 1 : 0);
            }
            foreach (var kv in members)
            {
                var role = ps.FirstOrDefault(p => p.Type == "R" && p.Name.Equals(kv.Key, StringComparison.OrdinalIgnoreCase));
                foreach (var m in kv.Value)
                {
                    var u = ps.FirstOrDefault(p => p.Name.Equals(m, StringComparison.OrdinalIgnoreCase));
                    if (role != null && u != null) Catalog.Exec(db, "INSERT INTO sys.database_role_members VALUES (?, ?)", role.Id, u.Id);
                }
            }
            // Only these four schemas are listed, while SQL Server also lists a schema for each
            // fixed database role, such as db_owner.
            Catalog.Exec(db, "INSERT INTO sys.schemas VALUES ('dbo', 1, 1), ('guest', 2, 2), ('INFORMATION_SCHEMA', 3, 3), ('sys', 4, 4)");
            int id = 1000;
            foreach (var t in s.Database.Tables(db))
            {
                Catalog.Exec(db, "INSERT INTO sys.objects VALUES (?, ?, 1, 'U', 'USER_TABLE')", t.Name, id);
                Catalog.Exec(db, "INSERT INTO sys.tables VALUES (?, ?, 1, 'U', 'USER_TABLE')", t.Name, id++);
            }
            foreach (var m in s.Database.Modules(db))
                Catalog.Exec(db, "INSERT INTO sys.objects VALUES (?, ?, 1, ?, ?)", m.Name, id++, m.Kind, m.Kind == "P" ? "SQL_STORED_PROCEDURE" : "SQL_TRIGGER");
        }

        static readonly Dictionary<string, TableInfo> Views = new Dictionary<string, TableInfo>(StringComparer.OrdinalIgnoreCase)
        {
            { "database_principals", View("name sysname, principal_id int, type char(1), type_desc nvarchar(60), default_schema_name sysname, sid varbinary(85), is_fixed_role bit, owning_principal_id int") },
            { "database_role_members", View("role_principal_id int, member_principal_id int") },
            { "sysusers", View("uid smallint, name sysname, sid varbinary(85), isntname int, isntgroup int, isntuser int, issqluser int, issqlrole int, islogin int, hasdbaccess int") },
            { "schemas", View("name sysname, schema_id int, principal_id int") },
            { "objects", View("name sysname, object_id int, schema_id int, type char(2), type_desc nvarchar(60)") },
            { "tables", View("name sysname, object_id int, schema_id int, type char(2), type_desc nvarchar(60)") },
        };

        static TableInfo View(string cols)
        {
            var t = new TableInfo();
            foreach (var c in cols.Split(','))
            {
                var p = c.Trim().Split(new[] { ' ' }, 2);
                t.Cols.Add(new ColInfo { Name = p[0], Type = SqlType.Parse(p[1]), Nullable = true });
            }
            return t;
        }

        /// <summary>The columns of a catalog view, or null.</summary>
        public static TableInfo View(string database, string table)
        {
            TableInfo t;
            return database == "sys" && table != null && Views.TryGetValue(table, out t) ? t : null;
        }

        static readonly HashSet<string> Procs = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "sp_helprolemember", "sp_helpntgroup", "sp_helpuser", "sp_helpsrvrolemember", "sp_addrolemember", "sp_droprolemember",
            "sp_addrole", "sp_droprole", "sp_password", "sp_grantlogin", "sp_change_users_login", "xp_logininfo",
        };

        public static bool IsSystemProc(string name) => Procs.Contains(name);

        static string Arg(List<Arg> args, int i, string name)
        {
            var a = args.FirstOrDefault(x => x.Name != null && x.Name.Equals(name, StringComparison.OrdinalIgnoreCase)) ??
                    (i < args.Count && args[i].Name == null ? args[i] : null);
            return a == null || a.Value is DBNull ? null : Convert.ToString(a.Value);
        }

        static Column Col(string name, SqlDbType type, int size = 0) =>
            new Column { Name = name, Type = type, Size = size > 0 ? size : SqlType.Of(type).Size, Nullable = true };

        public static int Call(Session s, string name, List<Arg> args, List<Result> results)
        {
            var server = s.Server;
            Dictionary<string, List<string>> members;
            var ps = Principals(server, out members);
            switch (name.ToLowerInvariant())
            {
                case "sp_helprolemember":
                {
                    string role = Arg(args, 0, "@rolename");
                    if (role != null && !members.ContainsKey(role)) throw Session.Fail(15409, "'" + role + "' is not a role.");
                    var r = new Result { Columns = new List<Column> { Col("DbRole", SqlDbType.NVarChar, 128), Col("MemberName", SqlDbType.NVarChar, 128), Col("MemberSID", SqlDbType.VarBinary, 85) }, Rows = new List<object[]>() };
                    foreach (var kv in members.OrderBy(k => k.Key, StringComparer.OrdinalIgnoreCase))
                    {
                        if (role != null && !kv.Key.Equals(role, StringComparison.OrdinalIgnoreCase)) continue;
                        foreach (var m in kv.Value)
                        {
                            var p = ps.FirstOrDefault(x => x.Name.Equals(m, StringComparison.OrdinalIgnoreCase));
                            r.Rows.Add(new object[] { kv.Key, m, (object)p?.Sid ?? DBNull.Value });
                        }
                    }
                    r.RowsAffected = r.Rows.Count;
                    results.Add(r);
                    return 0;
                }
                case "sp_helpntgroup":
                {
                    var r = new Result { Columns = new List<Column> { Col("NTGroupName", SqlDbType.NVarChar, 128), Col("NTGroupId", SqlDbType.SmallInt), Col("SID", SqlDbType.VarBinary, 85), Col("HasDbAccess", SqlDbType.Int) }, Rows = new List<object[]>() };
                    foreach (var p in ps.Where(x => x.Type == "G")) r.Rows.Add(new object[] { p.Name, (short)p.Id, p.Sid, 1 });
                    r.RowsAffected = r.Rows.Count;
                    results.Add(r);
                    return 0;
                }
                case "sp_helpuser":
                {
                    string user = Arg(args, 0, "@name_in_db");
                    var r = new Result
                    {
                        Columns = new List<Column> { Col("UserName", SqlDbType.NVarChar, 128), Col("RoleName", SqlDbType.NVarChar, 128), Col("LoginName", SqlDbType.NVarChar, 128),
                            Col("DefDBName", SqlDbType.NVarChar, 128), Col("DefSchemaName", SqlDbType.NVarChar, 128), Col("UserID", SqlDbType.Int), Col("SID", SqlDbType.VarBinary, 85) },
                        Rows = new List<object[]>()
                    };
                    foreach (var p in ps.Where(x => x.Type != "R" && x.Login != null))
                    {
                        if (user != null && !p.Name.Equals(user, StringComparison.OrdinalIgnoreCase)) continue;
                        var roles = members.Where(kv => kv.Value.Contains(p.Name, StringComparer.OrdinalIgnoreCase)).Select(kv => kv.Key).DefaultIfEmpty("public");
                        foreach (var role in roles)
                            r.Rows.Add(new object[] { p.Name, role, p.Login, "master", "dbo", p.Id, p.Sid });
                    }
                    r.RowsAffected = r.Rows.Count;
                    results.Add(r);
                    return 0;
                }
                case "sp_helpsrvrolemember":
                {
                    string role = Arg(args, 0, "@srvrolename");
                    var r = new Result { Columns = new List<Column> { Col("ServerRole", SqlDbType.NVarChar, 128), Col("MemberName", SqlDbType.NVarChar, 128), Col("MemberSID", SqlDbType.VarBinary, 85) }, Rows = new List<object[]>() };
                    // Only sysadmin members are listed; any other role name, valid or not, gives
                    // an empty result here, while SQL Server lists the members of each fixed
                    // server role and raises an error for an unknown role name.
                    if (role == null || role.Equals("sysadmin", StringComparison.OrdinalIgnoreCase))
                    {
                        r.Rows.Add(new object[] { "sysadmin", "sa", Server.Sid("sa") });
                        foreach (var l in server.LoginList())
                            if (!l.Name.Equals("sa", StringComparison.OrdinalIgnoreCase) && l.Roles.Contains("sysadmin", StringComparer.OrdinalIgnoreCase))
                                r.Rows.Add(new object[] { "sysadmin", l.Name, Server.Sid(l.Name) });
                    }
                    r.RowsAffected = r.Rows.Count;
                    results.Add(r);
                    return 0;
                }
                case "sp_addrolemember": case "sp_droprolemember":
                {
                    string role = Arg(args, 0, "@rolename"), member = Arg(args, 1, "@membername");
                    if (!members.ContainsKey(role ?? "")) throw Session.Fail(15014, "The role '" + role + "' does not exist in the current database.");
                    string loginName = member != null && member.Equals("dbo", StringComparison.OrdinalIgnoreCase) ? "sa" : member;
                    lock (server.Sync)
                    {
                        Login l;
                        if (loginName == null || !server.Logins.TryGetValue(loginName, out l))
                            throw Session.Fail(15410, "User or role '" + member + "' does not exist in this database.");
                        if (name.Equals("sp_addrolemember", StringComparison.OrdinalIgnoreCase)) { if (!l.Roles.Contains(role, StringComparer.OrdinalIgnoreCase)) l.Roles.Add(role); }
                        else l.Roles.RemoveAll(x => x.Equals(role, StringComparison.OrdinalIgnoreCase));
                    }
                    return 0;
                }
                case "sp_addrole":
                    // No check is made here, so a role name that already exists or is missing
                    // raises no error, unlike SQL Server.
                    lock (server.Sync) server.CustomRoles.Add(Arg(args, 0, "@rolename"));
                    return 0;
                case "sp_droprole":
                    // Dropping a role that does not exist or still has members succeeds silently
                    // here, while SQL Server raises an error in both cases.
                    lock (server.Sync) server.CustomRoles.Remove(Arg(args, 0, "@rolename") ?? "");
                    return 0;
                case "sp_password":
                {
                    string old = Arg(args, 0, "@old"), nw = Arg(args, 1, "@new"), login = Arg(args, 2, "@loginame") ?? s.Login;
                    lock (server.Sync)
                    {
                        Login l;
                        if (!server.Logins.TryGetValue(login, out l)) throw Session.Fail(15007, "'" + login + "' is not a valid login or you do not have permission.");
                        if (old != null && l.Password != old && !server.IsSysAdmin(s.Login)) throw Session.Fail(15211, "Old (current) password incorrect for user. The password was not changed.");
                        l.Password = nw ?? "";
                    }
                    return 0;
                }
                case "xp_logininfo":
                {
                    string acct = Arg(args, 0, "@acctname");
                    // Every account fails here with error 15404, even a DOMAIN\name group present
                    // as a login, while SQL Server returns details for Windows accounts it can
                    // resolve.
                    throw Session.Fail(15404, "Could not obtain information about Windows NT group/user '" + acct + "', error code 0x534.", true);
                }
                default:   // sp_grantlogin, sp_change_users_login: every login is a user already
                    return 0;
            }
        }
    }
}
