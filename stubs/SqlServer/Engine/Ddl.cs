// Stand-in for Microsoft SQL Server: CREATE / DROP / ALTER of the engine. Tables become SQLite tables whose declared
// T-SQL types, keys and identity columns go to the side tables; varchar lengths become CHECK constraints (8152),
// rowversion columns and identity columns that are no primary key are filled by SQLite triggers.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;

namespace SqlServerStandIn.Engine
{
    public sealed partial class Session
    {
        /// <summary>
        /// Only the last part of a dotted name is returned, so a database or schema prefix is
        /// dropped and dbo.T and sales.T name the same object here, unlike SQL Server, which keeps
        /// schemas apart.
        /// </summary>
        static string Name(List<Tok> t, ref int i)
        {
            string name = t[i].V;
            while (i + 2 < t.Count && t[i + 1].K == TK.Dot)
            {
                i += 2;
                if (t[i].K == TK.Dot) i++;
                name = t[i].V;
            }
            i++;
            return name;
        }

        void Ddl(List<Tok> t, Scope sc)
        {
            int i = 1;
            bool alter = t[0].Is("ALTER");
            if (t[0].Is("CREATE") && t[1].Is("OR") && t[2].Is("ALTER")) { i = 3; alter = true; }
            if (t[0].Is("TRUNCATE"))
            {
                int j = 2;
                string tn = Name(t, ref j);
                // TRUNCATE runs as a plain DELETE, so the identity counter keeps its value, unlike
                // SQL Server, where TRUNCATE TABLE resets the identity column to its seed.
                Query("DELETE FROM " + Quote(tn), sc, false);
                return;
            }
            string what = t[i].V.ToUpperInvariant();
            if (t[0].Is("DROP")) { Drop(t, i); return; }
            if (what == "UNIQUE" || what == "CLUSTERED" || what == "NONCLUSTERED" || what == "INDEX") { CreateIndex(t, i); return; }
            switch (what)
            {
                case "TABLE":
                    if (alter) { AlterTable(t, i + 1, sc); return; }
                    CreateTable(t, i + 1, sc);
                    return;
                case "PROCEDURE": case "PROC": case "TRIGGER":
                {
                    int j = i + 1;
                    string name = Name(t, ref j);
                    string table = null;
                    if (what == "TRIGGER")
                    {
                        j++;  // ON
                        table = Name(t, ref j);
                        if (TableOf(table) == null) throw Fail(8197, "The object '" + table + "' does not exist or is invalid for this operation.");
                    }
                    var existing = Database.Module(_db, name);
                    if (existing != null && !alter) throw Fail(2714, "There is already an object named '" + name + "' in the database.");
                    // The body is stored as its token text without being parsed here, while SQL
                    // Server checks its syntax at CREATE.
                    Catalog.Exec(_db, "INSERT OR REPLACE INTO __tsql_modules (name, kind, tbl, definition) VALUES (?, ?, ?, ?)",
                        name, what == "TRIGGER" ? "TR" : "P", table, Tok.Join(t));
                    Database.Invalidate();
                    return;
                }
                case "VIEW":
                {
                    int j = i + 1;
                    string name = Name(t, ref j);
                    while (!t[j].Is("AS")) j++;
                    if (alter) Catalog.Exec(_db, "DROP VIEW IF EXISTS " + Quote(name));
                    Query("CREATE VIEW " + Quote(name) + " AS " + Translate(t.GetRange(j + 1, t.Count - j - 1), sc), sc, false);
                    return;
                }
                case "LOGIN":
                {
                    string name = t[i + 1].V;
                    int pw = t.FindIndex(k => k.Is("PASSWORD"));
                    lock (_server.Sync)
                    {
                        if (_server.Logins.ContainsKey(name)) throw Fail(15025, "The server principal '" + name + "' already exists.");
                        _server.Logins[name] = new Login { Name = name, Password = pw > 0 ? t[pw + 2].V : "" };
                    }
                    return;
                }
                case "ROLE":
                    lock (_server.Sync) _server.CustomRoles.Add(t[i + 1].V);
                    return;
                case "USER": case "SCHEMA": return;   // every login is a user of every database; only dbo schema
            }
            throw Fail(102, "Incorrect syntax near '" + t[i].V + "'.");
        }

        void Drop(List<Tok> t, int i)
        {
            string what = t[i].V.ToUpperInvariant();
            int j = i + 1;
            bool ifExists = false;
            if (t[j].Is("IF") && t[j + 1].Is("EXISTS")) { ifExists = true; j += 2; }
            string name = Name(t, ref j);
            switch (what)
            {
                case "TABLE":
                    if (name.StartsWith("#", StringComparison.Ordinal))
                    {
                        if (!_temp.Remove(name) && !ifExists) throw Fail(3701, "Cannot drop the table '" + name + "', because it does not exist or you do not have permission.");
                        Catalog.Exec(_db, "DROP TABLE IF EXISTS temp." + Quote(name));
                        return;
                    }
                    if (TableOf(name) == null)
                    {
                        if (ifExists) return;
                        throw Fail(3701, "Cannot drop the table '" + name + "', because it does not exist or you do not have permission.");
                    }
                    Catalog.Exec(_db, "DROP TABLE " + Quote(name));
                    Catalog.Exec(_db, "DELETE FROM __tsql_columns WHERE tbl = ?", name);
                    Catalog.Exec(_db, "DELETE FROM __tsql_constraints WHERE tbl = ?", name);
                    Catalog.Exec(_db, "DELETE FROM __tsql_modules WHERE tbl = ?", name);
                    Catalog.Exec(_db, "DELETE FROM __tsql_meta WHERE k = ?", "identity:" + name);
                    break;
                case "PROCEDURE": case "PROC": case "TRIGGER":
                    if (Database.Module(_db, name) == null && !ifExists) throw Fail(3701, "Cannot drop the " + what.ToLowerInvariant() + " '" + name + "', because it does not exist or you do not have permission.");
                    Catalog.Exec(_db, "DELETE FROM __tsql_modules WHERE name = ?", name);
                    break;
                case "VIEW": Catalog.Exec(_db, "DROP VIEW " + (ifExists ? "IF EXISTS " : "") + Quote(name)); return;
                case "INDEX":
                {
                    string table = j < t.Count && t[j].Is("ON") ? t[j + 1].V : name;
                    if (t[j - 2].K == TK.Dot) table = t[j - 3].V;
                    // A missing index gives no error here even without IF EXISTS, unlike SQL
                    // Server, which raises error 3701.
                    Catalog.Exec(_db, "DROP INDEX IF EXISTS " + Quote(table + "__" + name));
                    Catalog.Exec(_db, "DELETE FROM __tsql_constraints WHERE name = ? AND kind = 'UX'", name);
                    break;
                }
                // Dropping a login or role that does not exist gives no error in this stub, unlike
                // SQL Server, which raises error 15151.
                case "LOGIN": lock (_server.Sync) _server.Logins.Remove(name); return;
                case "ROLE": lock (_server.Sync) _server.CustomRoles.Remove(name); return;
                case "USER": case "SCHEMA": return;
                default: throw Fail(102, "Incorrect syntax near '" + t[i].V + "'.");
            }
            Database.Invalidate();
        }

        void CreateIndex(List<Tok> t, int i)
        {
            bool unique = false;
            for (; !t[i].Is("INDEX"); i++) if (t[i].Is("UNIQUE")) unique = true;
            string name = t[i + 1].V;
            int j = i + 3;   // after ON
            string table = Name(t, ref j);
            // Only the first token of each column item is kept, so ASC or DESC is ignored, and an
            // INCLUDE list or WHERE filter after the columns is not applied, unlike SQL Server.
            var cols = SplitCommas(t, j + 1, Close(t, j)).Select(p => t[p.Item1].V).ToList();
            Catalog.Exec(_db, "CREATE " + (unique ? "UNIQUE " : "") + "INDEX " + (table.StartsWith("#", StringComparison.Ordinal) ? "temp." : "") +
                              Quote(table + "__" + name) + " ON " + Quote(table) + " (" + string.Join(",", cols.Select(Quote)) + ")");
            if (unique && !table.StartsWith("#", StringComparison.Ordinal))
            {
                Catalog.Exec(_db, "INSERT INTO __tsql_constraints (tbl, name, kind, cols) VALUES (?, ?, 'UX', ?)", table, name, string.Join(",", cols));
                Database.Invalidate();
            }
        }

        sealed class ColDef
        {
            public ColInfo Col;
            public bool PrimaryKey, Unique;
            public string PkName, UqName, Default, References, Check, Collate;
            public long Seed = 1, Increment = 1;
        }

        void CreateTable(List<Tok> t, int i, Scope sc)
        {
            string name = Name(t, ref i);
            bool temp = name.StartsWith("#", StringComparison.Ordinal);
            if (!temp && TableOf(name) != null) throw Fail(2714, "There is already an object named '" + name + "' in the database.");
            if (temp && _temp.ContainsKey(name)) throw Fail(2714, "There is already an object named '" + name + "' in the database.");
            int close = Close(t, i);
            var defs = new List<ColDef>();
            var tableParts = new List<string>();
            var constraints = new List<ConstraintInfo>();
            foreach (var part in SplitCommas(t, i + 1, close))
            {
                int p = part.Item1, e = part.Item2;
                string cname = null;
                if (t[p].Is("CONSTRAINT")) { cname = t[p + 1].V; p += 2; }
                if (t[p].Is("PRIMARY") || t[p].Is("UNIQUE"))
                {
                    bool pk = t[p].Is("PRIMARY");
                    while (t[p].K != TK.LParen) p++;
                    var cols = SplitCommas(t, p + 1, Close(t, p)).Select(x => t[x.Item1].V).ToList();
                    // Unnamed keys are named PK_ or UQ_ plus the table name here, while SQL Server
                    // generates names with a system-made suffix.
                    constraints.Add(new ConstraintInfo { Name = cname ?? (pk ? "PK_" : "UQ_") + name, Kind = pk ? "PK" : "UQ", Cols = cols });
                    continue;
                }
                if (t[p].Is("FOREIGN"))
                {
                    while (t[p].K != TK.LParen) p++;
                    int c1 = Close(t, p);
                    var cols = SplitCommas(t, p + 1, c1).Select(x => Quote(t[x.Item1].V));
                    tableParts.Add("FOREIGN KEY (" + string.Join(",", cols) + ") " + References(t, c1 + 2, e));
                    continue;
                }
                if (t[p].Is("CHECK")) { tableParts.Add("CHECK (" + Emit(t, p + 2, Close(t, p + 1), sc) + ")"); continue; }
                defs.Add(ColumnDef(t, p, e, sc));
            }
            foreach (var d in defs)
            {
                if (d.PrimaryKey) constraints.Add(new ConstraintInfo { Name = d.PkName ?? "PK_" + name, Kind = "PK", Cols = new List<string> { d.Col.Name } });
                if (d.Unique) constraints.Add(new ConstraintInfo { Name = d.UqName ?? "UQ_" + name + "_" + d.Col.Name, Kind = "UQ", Cols = new List<string> { d.Col.Name } });
            }
            var pkc = constraints.FirstOrDefault(c => c.Kind == "PK");
            var idDef = defs.FirstOrDefault(d => d.Col.Identity);
            bool rowidIdentity = idDef != null && pkc != null && pkc.Cols.Count == 1 && pkc.Cols[0].Equals(idDef.Col.Name, StringComparison.OrdinalIgnoreCase);
            foreach (var d in defs) if (d.Col.Identity || d.Col.Type.Db == SqlDbType.Timestamp) d.Col.Nullable = false;
            var sb = new StringBuilder("CREATE " + (temp ? "TEMP " : "") + "TABLE " + Quote(name) + " (");
            var colSql = new List<string>();
            foreach (var d in defs)
            {
                var c = d.Col;
                var s = new StringBuilder(Quote(c.Name) + " ");
                // SQLite AUTOINCREMENT steps by 1, so for this single-column primary key identity
                // an IDENTITY increment other than 1 is not honoured, unlike SQL Server; only the
                // seed is applied, through sqlite_sequence.
                if (c.Identity && rowidIdentity) s.Append("INTEGER PRIMARY KEY AUTOINCREMENT");
                else
                {
                    s.Append(c.Type.IsInteger ? "INT" : c.Type.Affinity);
                    // String and uniqueidentifier columns always compare through NOCASE, and
                    // ColumnDef skips a declared COLLATE, unlike SQL Server, which uses the
                    // declared collation.
                    if (c.Type.IsString || c.Type.Db == SqlDbType.UniqueIdentifier) s.Append(" COLLATE NOCASE");
                    if (!c.Nullable && !c.Identity && c.Type.Db != SqlDbType.Timestamp) s.Append(" NOT NULL");
                }
                if (d.Default != null) s.Append(" DEFAULT (" + d.Default + ")");
                if (c.Type.MaxLength > 0) s.Append(" CONSTRAINT " + Quote("__len_" + c.Name) + " CHECK (length(" + Quote(c.Name) + ") <= " + c.Type.MaxLength + ")");
                if (d.Check != null) s.Append(" CHECK (" + d.Check + ")");
                if (d.References != null) s.Append(" " + d.References);
                colSql.Add(s.ToString());
            }
            foreach (var c in constraints)
            {
                if (rowidIdentity && c == pkc) continue;
                colSql.Add((c.Kind == "PK" ? "PRIMARY KEY (" : "UNIQUE (") + string.Join(",", c.Cols.Select(Quote)) + ")");
            }
            colSql.AddRange(tableParts);
            sb.Append(string.Join(", ", colSql)).Append(")");
            Query(sb.ToString(), sc, false);
            var info = new TableInfo { Name = name };
            info.Cols.AddRange(defs.Select(d => d.Col));
            info.Constraints.AddRange(constraints);
            if (temp) { _temp[name] = info; return; }

            for (int k = 0; k < defs.Count; k++)
                Catalog.Exec(_db, "INSERT INTO __tsql_columns (tbl, col, ord, type, nullable, is_identity) VALUES (?, ?, ?, ?, ?, ?)",
                    name, defs[k].Col.Name, k, defs[k].Col.Type.ToString(), defs[k].Col.Nullable ? 1 : 0, defs[k].Col.Identity ? 1 : 0);
            foreach (var c in constraints)
                Catalog.Exec(_db, "INSERT INTO __tsql_constraints (tbl, name, kind, cols) VALUES (?, ?, ?, ?)", name, c.Name, c.Kind, string.Join(",", c.Cols));
            if (idDef != null && rowidIdentity && idDef.Seed != 1)
                Catalog.Exec(_db, "INSERT INTO sqlite_sequence (name, seq) VALUES (?, ?)", name, idDef.Seed - 1);
            if (idDef != null && !rowidIdentity)
            {
                string q = Quote(idDef.Col.Name), tq = Quote(name), key = Literal("identity:" + name);
                Catalog.Exec(_db, "INSERT OR REPLACE INTO __tsql_meta VALUES (?, ?)", "identity:" + name, idDef.Seed - idDef.Increment);
                // An explicit value in the identity column is kept, because the trigger fires only
                // when it is NULL, while SQL Server rejects it with error 544 unless
                // IDENTITY_INSERT is on.
                Catalog.Exec(_db, "CREATE TRIGGER " + Quote("__identity_" + name) + " AFTER INSERT ON " + tq + " WHEN NEW." + q + " IS NULL BEGIN " +
                                  "UPDATE __tsql_meta SET v = v + " + idDef.Increment + " WHERE k = " + key + "; " +
                                  "UPDATE " + tq + " SET " + q + " = (SELECT v FROM __tsql_meta WHERE k = " + key + ") WHERE rowid = NEW.rowid; END");
            }
            var dates = defs.Where(d => d.Col.Type.IsDate).Select(d => d.Col).ToList();
            if (dates.Count > 0)
            {
                // dates are kept as 'yyyy-MM-dd HH:mm:ss.fff' text, so that they compare right; other forms are rewritten
                string tq = Quote(name);
                string when = string.Join(" OR ", dates.Select(c => "(NEW." + Quote(c.Name) + " IS NOT NULL AND (typeof(NEW." + Quote(c.Name) + ") <> 'text' OR length(NEW." + Quote(c.Name) + ") <> 23))"));
                string body = " BEGIN UPDATE " + tq + " SET " + string.Join(", ", dates.Select(c => Quote(c.Name) + " = tsql_convert(" + Literal(c.Type.ToString()) + ", " + Quote(c.Name) + ")")) +
                              " WHERE rowid = NEW.rowid; END";
                Catalog.Exec(_db, "CREATE TRIGGER " + Quote("__date_i_" + name) + " AFTER INSERT ON " + tq + " WHEN " + when + body);
                Catalog.Exec(_db, "CREATE TRIGGER " + Quote("__date_u_" + name) + " AFTER UPDATE ON " + tq + " WHEN " + when + body);
            }
            var rv = defs.FirstOrDefault(d => d.Col.Type.Db == SqlDbType.Timestamp);
            if (rv != null)
            {
                string q = Quote(rv.Col.Name), tq = Quote(name);
                string body = " BEGIN UPDATE __tsql_meta SET v = v + 1 WHERE k = 'rowversion'; UPDATE " + tq + " SET " + q +
                              " = tsql_rv((SELECT v FROM __tsql_meta WHERE k = 'rowversion')) WHERE rowid = NEW.rowid; END";
                Catalog.Exec(_db, "CREATE TRIGGER " + Quote("__rowversion_i_" + name) + " AFTER INSERT ON " + tq + body);
                // The update trigger fires only when the column is left unchanged, so a write that
                // changes it keeps the written value, while SQL Server refuses any write to a
                // rowversion column with error 272.
                Catalog.Exec(_db, "CREATE TRIGGER " + Quote("__rowversion_u_" + name) + " AFTER UPDATE ON " + tq + " WHEN NEW." + q + " IS OLD." + q + body);
            }
            Database.Invalidate();
        }

        string References(List<Tok> t, int p, int e)
        {
            int j = p;
            string rt = Name(t, ref j);
            var sb = new StringBuilder("REFERENCES " + Quote(rt));
            if (j < e && t[j].K == TK.LParen)
            {
                int c = Close(t, j);
                sb.Append(" (" + string.Join(",", SplitCommas(t, j + 1, c).Select(x => Quote(t[x.Item1].V))) + ")");
                j = c + 1;
            }
            for (; j + 2 < e + 1 && j < e; j++)
            {
                if (t[j].Is("ON") && j + 2 < e + 1)
                {
                    string ev = t[j + 1].V.ToUpperInvariant();
                    string act = t[j + 2].Is("CASCADE") ? "CASCADE" : t[j + 2].Is("SET") ? "SET " + t[j + 3].V.ToUpperInvariant() : "NO ACTION";
                    sb.Append(" ON " + ev + " " + act);
                }
            }
            return sb.ToString();
        }

        ColDef ColumnDef(List<Tok> t, int p, int e, Scope sc)
        {
            var d = new ColDef { Col = new ColInfo { Name = t[p].V, Nullable = true } };
            int i = p + 1;
            if (i < e && t[i].Is("AS")) throw Fail(102, "Computed columns are not supported by this server.");
            d.Col.Type = SqlType.Parse(t, ref i);
            if (d.Col.Type == null) throw Fail(2715, "Column, parameter, or variable #" + (p + 1) + ": Cannot find data type " + t[p + 1].V + ".");
            string cname = null;
            while (i < e)
            {
                var k = t[i];
                if (k.Is("IDENTITY"))
                {
                    d.Col.Identity = true;
                    i++;
                    if (i < e && t[i].K == TK.LParen)
                    {
                        var a = SplitCommas(t, i + 1, Close(t, i));
                        d.Seed = long.Parse(Tok.Join(t, a[0].Item1, a[0].Item2).Replace(" ", ""));
                        if (a.Count > 1) d.Increment = long.Parse(Tok.Join(t, a[1].Item1, a[1].Item2).Replace(" ", ""));
                        i = Close(t, i) + 1;
                    }
                }
                else if (k.Is("NOT") && t[i + 1].Is("NULL")) { d.Col.Nullable = false; i += 2; }
                else if (k.Is("NULL")) i++;
                else if (k.Is("CONSTRAINT")) { cname = t[i + 1].V; i += 2; }
                else if (k.Is("PRIMARY")) { d.PrimaryKey = true; d.PkName = cname; d.Col.Nullable = false; i += 2; }
                else if (k.Is("UNIQUE")) { d.Unique = true; d.UqName = cname; i++; }
                else if (k.Is("CLUSTERED") || k.Is("NONCLUSTERED") || k.Is("ROWGUIDCOL") || k.Is("SPARSE") || k.Is("ASC") || k.Is("DESC")) i++;
                else if (k.Is("COLLATE")) i += 2;
                else if (k.Is("DEFAULT"))
                {
                    int s = i + 1, en;
                    if (t[s].K == TK.LParen) en = Close(t, s) + 1;
                    else if (t[s].K == TK.Word && s + 1 < e && t[s + 1].K == TK.LParen) en = Close(t, s + 1) + 1;
                    else if (t[s].K == TK.Op) en = s + 2;
                    else en = s + 1;
                    d.Default = Emit(t, s, en, sc).Trim();
                    i = en;
                }
                else if (k.Is("REFERENCES"))
                {
                    int s = i + 1, en = s + 1;
                    while (en < e && !(t[en].Is("NOT") || t[en].Is("NULL") || t[en].Is("DEFAULT") || t[en].Is("CONSTRAINT") || t[en].Is("CHECK") || t[en].Is("UNIQUE") || t[en].Is("PRIMARY"))) en++;
                    d.References = References(t, s, en);
                    i = en;
                }
                else if (k.Is("CHECK")) { int c = Close(t, i + 1); d.Check = Emit(t, i + 2, c, sc); i = c + 1; }
                else if (k.Is("FOREIGN")) { i += 2; }
                else throw Fail(102, "Incorrect syntax near '" + k.V + "'.");
            }
            return d;
        }

        void AlterTable(List<Tok> t, int i, Scope sc)
        {
            string name = Name(t, ref i);
            var info = TableOf(name);
            if (info == null) throw Fail(4902, "Cannot find the object \"" + name + "\" because it does not exist or you do not have permissions.");
            if (!t[i].Is("ADD")) throw Fail(102, "Only ALTER TABLE ... ADD column is supported by this server.");
            foreach (var part in SplitCommas(t, i + 1, t.Count))
            {
                if (t[part.Item1].Is("CONSTRAINT") || t[part.Item1].Is("PRIMARY") || t[part.Item1].Is("FOREIGN"))
                    throw Fail(102, "Only ALTER TABLE ... ADD column is supported by this server.");
                var d = ColumnDef(t, part.Item1, part.Item2, sc);
                var c = d.Col;
                // NOT NULL is applied only together with a DEFAULT, and IDENTITY, CHECK,
                // REFERENCES and UNIQUE of the added column are not applied, while SQL Server
                // applies them.
                string sql = "ALTER TABLE " + Quote(name) + " ADD COLUMN " + Quote(c.Name) + " " + (c.Type.IsInteger ? "INT" : c.Type.Affinity) +
                             (c.Type.IsString ? " COLLATE NOCASE" : "") + (!c.Nullable && d.Default != null ? " NOT NULL" : "") +
                             (d.Default != null ? " DEFAULT (" + d.Default + ")" : "") +
                             (c.Type.MaxLength > 0 ? " CONSTRAINT " + Quote("__len_" + c.Name) + " CHECK (length(" + Quote(c.Name) + ") <= " + c.Type.MaxLength + ")" : "");
                Query(sql, sc, false);
                Catalog.Exec(_db, "INSERT INTO __tsql_columns (tbl, col, ord, type, nullable, is_identity) VALUES (?, ?, ?, ?, ?, 0)",
                    name, c.Name, info.Cols.Count, c.Type.ToString(), c.Nullable ? 1 : 0);
            }
            Database.Invalidate();
        }

        /// <summary>SELECT ... INTO: a new table with the result's columns.</summary>
        void CreateTableFrom(string name, Tuple<List<Column>, List<object[]>> built)
        {
            var cols = built.Item1;
            var sb = new StringBuilder("CREATE TABLE " + (name.StartsWith("#", StringComparison.Ordinal) ? name : "[" + name + "]") + " (");
            // Each column is declared NULL and no identity is carried over, and an unnamed column
            // becomes Column plus its index, unlike SQL Server's SELECT INTO, which copies
            // nullability and identity and rejects unnamed columns.
            sb.Append(string.Join(", ", cols.Select((c, k) => "[" + (string.IsNullOrEmpty(c.Name) ? "Column" + k : c.Name) + "] " +
                SqlType.Of(c.Type, c.Size, c.Precision, c.Scale) + " NULL")));
            sb.Append(")");
            var sc = new Scope();
            CreateTable(Lexer.Tokenize(sb.ToString()), 2, sc);
            foreach (var r in built.Item2)
                Query("INSERT INTO " + Quote(name) + " VALUES (" + string.Join(",", r.Select(Literal)) + ")", sc, false);
        }
    }
}
