// Stand-in for Microsoft SQL Server: translation of T-SQL statements into SQLite, and the T-SQL types of
// result expressions.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Text;

namespace SqlServerStandIn.Engine
{
    public sealed partial class Session
    {
        /// <summary>
        /// Rewrites tokenized T-SQL statements as SQLite text and infers the T-SQL type of
        /// expressions. Translate records the statement's tables and aliases in _aliases, then Emit
        /// walks the tokens. It turns TOP into LIMIT, drops table hints and schema prefixes, and
        /// maps functions through Function and Renamed. IsStringConcat and TypeOf decide when +
        /// becomes || and when a string compared with a number is converted.
        /// </summary>
        static readonly HashSet<string> Hints = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "NOLOCK", "READUNCOMMITTED", "READCOMMITTED", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "TABLOCK", "TABLOCKX", "PAGLOCK",
            "XLOCK", "NOWAIT", "READPAST", "SERIALIZABLE", "REPEATABLEREAD", "INDEX", "NOEXPAND", "FORCESEEK", "READCOMMITTEDLOCK"
        };

        static readonly HashSet<string> NotAlias = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "WHERE", "JOIN", "INNER", "LEFT", "RIGHT", "OUTER", "CROSS", "FULL", "ON", "GROUP", "ORDER", "WITH", "SET", "VALUES",
            "UNION", "HAVING", "SELECT", "FROM", "DEFAULT", "OUTPUT", "EXEC", "EXECUTE", "FOR", "OPTION", "INTO", "AS", "EXCEPT", "INTERSECT"
        };

        /// <summary>
        /// DATALENGTH maps to SQLite length, which counts the characters of text, so
        /// DATALENGTH(N'ab') gives 2 here where SQL Server gives 4 bytes. ISNULL maps to IFNULL,
        /// which keeps the replacement as it is instead of converting it to the first argument's
        /// type and length.
        /// </summary>
        static readonly Dictionary<string, string> Renamed = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            {"ISNULL", "IFNULL"}, {"LEN", "tsql_len"}, {"SUBSTRING", "substr"}, {"CHARINDEX", "tsql_charindex"}, {"LEFT", "tsql_left"},
            {"RIGHT", "tsql_right"}, {"GETDATE", "tsql_getdate"}, {"SYSDATETIME", "tsql_getdate"}, {"GETUTCDATE", "tsql_getutcdate"},
            {"NEWID", "tsql_newid"}, {"DATALENGTH", "length"}, {"IS_SRVROLEMEMBER", "tsql_is_srvrolemember"}, {"IS_MEMBER", "tsql_is_member"},
            {"SUSER_SID", "tsql_suser_sid"}, {"SPACE", "tsql_space"}, {"REPLICATE", "tsql_replicate"}, {"CEILING", "tsql_ceiling"},
            {"FLOOR", "tsql_floor"}, {"OBJECT_ID", "tsql_object_id"}, {"POWER", "tsql_power"}, {"SQUARE", "tsql_square"},
        };

        // the tables (and aliases) of the statement being translated: alias or name -> table name
        Dictionary<string, string> _aliases = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Translates a whole T-SQL statement into SQLite text.</summary>
        string Translate(List<Tok> t, Scope sc)
        {
            _aliases = Aliases(t);
            return Emit(t, 0, t.Count, sc);
        }

        static int Close(List<Tok> t, int open)
        {
            int d = 0;
            for (int i = open; i < t.Count; i++)
            {
                if (t[i].K == TK.LParen) d++;
                else if (t[i].K == TK.RParen && --d == 0) return i;
            }
            throw Fail(102, "Incorrect syntax near '('.");
        }

        /// <summary>Top-level comma positions split a range into parts.</summary>
        static List<Tuple<int, int>> SplitCommas(List<Tok> t, int s, int e)
        {
            var r = new List<Tuple<int, int>>();
            int d = 0, start = s;
            for (int i = s; i < e; i++)
            {
                if (t[i].K == TK.LParen) d++;
                else if (t[i].K == TK.RParen) d--;
                else if (t[i].K == TK.Comma && d == 0) { r.Add(Tuple.Create(start, i)); start = i + 1; }
            }
            if (e > start) r.Add(Tuple.Create(start, e));
            return r;
        }

        string Emit(List<Tok> t, int s, int e, Scope sc)
        {
            var sb = new StringBuilder();
            string limit = null;
            bool stringy = IsStringConcat(t, s, e, sc);
            for (int i = s; i < e; i++)
            {
                var k = t[i];
                string o = null;
                // TOP n / TOP (n) -> LIMIT at the end of this level
                if (k.Is("TOP") && i > s && (t[i - 1].Is("SELECT") || t[i - 1].Is("DISTINCT") || t[i - 1].Is("ALL")))
                {
                    if (t[i + 1].K == TK.LParen) { int c = Close(t, i + 1); limit = Emit(t, i + 2, c, sc); i = c; }
                    else { limit = Emit(t, i + 1, i + 2, sc); i++; }
                    // PERCENT is dropped, so TOP (10) PERCENT returns at most 10 rows here, not 10
                    // percent of them.
                    if (i + 1 < e && t[i + 1].Is("PERCENT")) i++;
                    continue;
                }
                // Table hints such as WITH (NOLOCK) are removed and have no effect here, where SQL
                // Server applies their locking and index choices.
                if (k.Is("WITH") && i + 2 < e && t[i + 1].K == TK.LParen && t[i + 2].K == TK.Word && Hints.Contains(t[i + 2].V))
                { i = Close(t, i + 1); continue; }
                if (k.K == TK.LParen)
                {
                    int c = Close(t, i);
                    if (c == i + 2 && t[i + 1].K == TK.Word && Hints.Contains(t[i + 1].V) && i > s && t[i - 1].IsName) { i = c; continue; }
                    if (c == i + 1 && i + 4 < e && t[i + 2].Is("VALUES") && t[i + 3].K == TK.LParen && t[i + 4].K == TK.RParen)
                    { sb.Append(" DEFAULT VALUES"); i += 4; continue; }
                    int fx = c - 6;
                    if (fx > i + 1 && t[i + 1].Is("SELECT") && t[fx].Is("FOR") && t[fx + 1].Is("XML") && t[fx + 2].Is("PATH") && t[fx + 4].K == TK.Str)
                    {
                        // (SELECT x AS [text()] FROM ... FOR XML PATH('')): the values joined into one string
                        sb.Append(" (SELECT group_concat(\"text()\", '') FROM (").Append(Emit(t, i + 1, fx, sc)).Append("))");
                        i = c;
                        continue;
                    }
                    sb.Append(" (").Append(Emit(t, i + 1, c, sc)).Append(")");
                    i = c;
                    continue;
                }
                if (k.K == TK.LBrace)
                {
                    int c = i; while (c < e && t[c].K != TK.RBrace) c++;
                    if (i + 2 < e && (t[i + 1].Is("d") || t[i + 1].Is("ts") || t[i + 1].Is("t")) && t[i + 2].K == TK.Str)
                        o = Literal(SqlType.ParseDate(t[i + 2].V));
                    else
                    {
                        int s2 = i + 1;
                        if (s2 < c && (t[s2].Is("fn") || t[s2].Is("oj"))) s2++;
                        o = Emit(t, s2, c, sc);
                    }
                    sb.Append(' ').Append(o);
                    i = c;
                    continue;
                }
                if (k.K == TK.Word && i + 1 < e && t[i + 1].K == TK.LParen)
                {
                    int c = Close(t, i + 1);
                    o = Function(t, i, c, sc);
                    if (o != null) { sb.Append(' ').Append(o); i = c; continue; }
                }
                switch (k.K)
                {
                    case TK.Word:
                    case TK.Ident when i + 1 < e && t[i + 1].K == TK.Dot:
                        if (i + 1 < e && t[i + 1].K == TK.Dot && (k.V.Equals("dbo", StringComparison.OrdinalIgnoreCase) || (i + 2 < e && t[i + 2].K == TK.Dot)))
                        { i += (t[i + 2].K == TK.Dot ? 2 : 1); continue; }
                        if (k.K == TK.Ident) { o = sc.Inserted != null && k.V.Equals("inserted", StringComparison.OrdinalIgnoreCase) ? Quote(sc.Inserted) : Quote(k.V); break; }
                        // CURRENT_USER and SESSION_USER give the login here, like SYSTEM_USER,
                        // where SQL Server gives the database user name. COLLATE with any
                        // collation becomes COLLATE NOCASE, and the collation name is skipped.
                        if (k.Is("CURRENT_TIMESTAMP")) o = "tsql_getdate()";
                        else if (k.Is("SYSTEM_USER") || k.Is("CURRENT_USER") || k.Is("SESSION_USER")) o = Literal(_login);
                        else if (k.Is("COLLATE")) { o = "COLLATE NOCASE"; i++; }
                        else if (sc.Inserted != null && k.Is("inserted")) o = Quote(sc.Inserted);
                        else if (k.V.StartsWith("#", StringComparison.Ordinal)) o = Quote(k.V);
                        else o = k.V;
                        break;
                    case TK.Ident:
                        o = sc.Inserted != null && k.V.Equals("inserted", StringComparison.OrdinalIgnoreCase) ? Quote(sc.Inserted) : Quote(k.V);
                        break;
                    case TK.Str:
                        o = Literal(k.V);
                        // T-SQL converts the string to the number it is compared with
                        double num;
                        if (NumberAcross(t, i, s, e, sc) && double.TryParse(k.V.Trim(), NumberStyles.Float, CultureInfo.InvariantCulture, out num)) o = Literal(num);
                        break;
                    case TK.Num:
                        o = k.V.StartsWith("0x", StringComparison.OrdinalIgnoreCase) ? "X'" + (k.V.Length % 2 == 1 ? "0" : "") + k.V.Substring(2) + "'" : k.V;
                        break;
                    case TK.Var:
                        o = VarSql(k.V, sc);
                        Var sv;
                        if (sc.Vars.TryGetValue(k.V, out sv) && sv.Type.IsString && NumberAcross(t, i, s, e, sc)) o = "CAST(" + o + " AS NUMERIC)";
                        break;
                    case TK.Op: o = k.V == "+" && stringy ? "||" : k.V; break;
                    default: o = k.V; break;
                }
                sb.Append(' ').Append(o);
            }
            if (limit != null) sb.Append(" LIMIT ").Append(limit);
            return sb.ToString();
        }

        static readonly HashSet<string> Comparisons = new HashSet<string> { "=", "<>", "!=", "<", ">", "<=", ">=" };

        /// <summary>True when t[i] is compared with a number (a numeric literal or variable) on the other side.</summary>
        bool NumberAcross(List<Tok> t, int i, int s, int e, Scope sc)
        {
            Tok other = null;
            if (i + 2 < e && t[i + 1].K == TK.Op && Comparisons.Contains(t[i + 1].V)) other = t[i + 2];
            else if (i - 2 >= s && t[i - 1].K == TK.Op && Comparisons.Contains(t[i - 1].V)) other = t[i - 2];
            if (other == null) return false;
            if (other.K == TK.Num) return !other.V.StartsWith("0x", StringComparison.OrdinalIgnoreCase);
            Var v;
            return other.K == TK.Var && sc.Vars.TryGetValue(other.V, out v) && v.Type.IsNumeric;
        }

        string VarSql(string name, Scope sc)
        {
            if (name.StartsWith("@@", StringComparison.Ordinal))
            {
                // Of the @@ functions only @@IDENTITY is known here; others such as @@ROWCOUNT or
                // @@ERROR fail with error 137, though SQL Server defines them.
                switch (name.ToUpperInvariant())
                {
                    case "@@IDENTITY": return Literal(_identity);
                    default: throw Fail(137, "Must declare the scalar variable \"" + name + "\".");
                }
            }
            if (!sc.Vars.ContainsKey(name)) throw Fail(137, "Must declare the scalar variable \"" + name + "\".");
            return "@" + name.Substring(1);
        }

        /// <summary>A T-SQL function call t[i](...t[c]) in SQLite, or null to emit it as written.</summary>
        string Function(List<Tok> t, int i, int c, Scope sc)
        {
            string name = t[i].V.ToUpperInvariant();
            int a = i + 2;  // first token inside
            switch (name)
            {
                case "CAST":
                {
                    int asAt = -1, d = 0;
                    for (int j = a; j < c; j++)
                    {
                        if (t[j].K == TK.LParen) d++; else if (t[j].K == TK.RParen) d--;
                        else if (d == 0 && t[j].Is("AS")) asAt = j;
                    }
                    int p = asAt + 1;
                    var type = SqlType.Parse(t, ref p);
                    if (asAt < 0 || type == null) throw Fail(243, "Type " + (asAt >= 0 ? t[asAt + 1].V : "") + " is not a defined system type.");
                    return CastSql(Emit(t, a, asAt, sc), type, null);
                }
                case "CONVERT":
                {
                    int p = a;
                    var type = SqlType.Parse(t, ref p);
                    if (type == null) throw Fail(243, "Type " + t[a].V + " is not a defined system type.");
                    var parts = SplitCommas(t, p + 1, c);
                    return CastSql(Emit(t, parts[0].Item1, parts[0].Item2, sc), type, parts.Count > 1 ? Emit(t, parts[1].Item1, parts[1].Item2, sc) : null);
                }
                case "DATEDIFF": case "DATEADD": case "DATEPART": case "DATENAME":
                    return "tsql_" + name.ToLowerInvariant() + "(" + Literal(t[a].V.ToLowerInvariant()) + Emit(t, a + 1, c, sc) + ")";
                case "YEAR": case "MONTH": case "DAY":
                    return "tsql_datepart(" + Literal(name.ToLowerInvariant()) + "," + Emit(t, a, c, sc) + ")";
                case "SUSER_SNAME": case "SUSER_NAME": case "USER_NAME": case "ORIGINAL_LOGIN":
                    return c == a ? Literal(name == "USER_NAME" ? UserName(_login) : _login) : null;
                case "SUSER_SID":
                    return c == a ? Literal(Server.Sid(_login)) : "tsql_suser_sid(" + Emit(t, a, c, sc) + ")";
                case "SCOPE_IDENTITY": return Literal(sc.ScopeIdentity);
                case "DB_NAME": return c == a ? Literal(Database.Name) : null;
                // HOST_NAME() and APP_NAME() give an empty string here, where SQL Server gives the
                // client's workstation and application names.
                case "HOST_NAME": case "APP_NAME": return Literal("");
                case "IDENT_CURRENT":
                {
                    // IDENT_CURRENT here is the largest identity value now in the table, so it
                    // drops when the newest rows are deleted and is NULL for an empty table. SQL
                    // Server returns the last identity value generated.
                    var tbl = Database.Table(_db, t[a].V);
                    var idc = tbl?.IdentityCol;
                    return idc == null ? "NULL" : "(SELECT MAX(" + Quote(idc.Name) + ") FROM " + Quote(tbl.Name) + ")";
                }
            }
            string mapped;
            if (Renamed.TryGetValue(name, out mapped)) return mapped + "(" + Emit(t, a, c, sc) + ")";
            return null;
        }

        static string CastSql(string expr, SqlType type, string style)
        {
            // Casts follow SQLite rules: text that is not a number gives 0, and values outside the
            // target range are kept, where SQL Server raises conversion or overflow errors. A
            // decimal becomes a rounded floating-point value with no check on its precision.
            if (type.IsInteger && type.Db != SqlDbType.Bit) return "CAST(" + expr + " AS INTEGER)";
            if (type.Db == SqlDbType.Decimal) return "ROUND(CAST(" + expr + " AS REAL), " + type.Scale + ")";
            if (type.IsNumeric && type.Db != SqlDbType.Bit) return "CAST(" + expr + " AS REAL)";
            if (type.IsBinary) return "CAST(" + expr + " AS BLOB)";
            return "tsql_convert(" + Literal(type.ToString()) + "," + expr + (style != null ? "," + style : "") + ")";
        }

        /// <summary>
        /// True when '+' at this level joins strings (a string literal, or a string variable or column beside it), and no
        /// number stands beside it: by T-SQL's type precedence a number makes the string beside it a number (1 + '1' = 2).
        /// </summary>
        bool IsStringConcat(List<Tok> t, int s, int e, Scope sc)
        {
            int d = 0;
            for (int i = s; i < e; i++)
            {
                if (t[i].K == TK.LParen) d++;
                else if (t[i].K == TK.RParen) d--;
                else if (d == 0 && t[i].IsOp("+"))
                {
                    if ((IsStringOperand(t, i - 1, s, sc, true) || IsStringOperand(t, i + 1, e, sc, false)) &&
                        !IsNumericOperand(t, i - 1, s, sc, true) && !IsNumericOperand(t, i + 1, e, sc, false)) return true;
                }
            }
            return false;
        }

        /// <summary>True when the operand ending (left) or beginning (right) at t[i] is of a numeric type.</summary>
        bool IsNumericOperand(List<Tok> t, int i, int bound, Scope sc, bool left)
        {
            if (left ? i < bound : i >= bound) return false;
            int a = i, b = i + 1;
            if (left)
            {
                if (t[i].K == TK.RParen)
                {
                    a = Open(t, i, bound);
                    // f(...) OVER(...)
                    if (a - 2 >= bound && t[a - 1].Is("OVER") && t[a - 2].K == TK.RParen) a = Open(t, a - 2, bound);
                    if (a - 1 >= bound && t[a - 1].K == TK.Word) a--;
                }
                else while (a - 2 >= bound && t[a - 1].K == TK.Dot) a -= 2;
            }
            else
            {
                if (t[i].K == TK.Word && i + 1 < bound && t[i + 1].K == TK.LParen)
                {
                    b = Close(t, i + 1) + 1;
                    if (b + 1 < bound && t[b].Is("OVER") && t[b + 1].K == TK.LParen) b = Close(t, b + 1) + 1;
                }
                else if (t[i].K == TK.LParen) b = Close(t, i) + 1;
                else while (b + 1 < bound && t[b].K == TK.Dot) b += 2;
            }
            if (a < bound || (!left && b > bound)) return false;
            var ty = TypeOf(t, a, b, sc);
            return ty != null && ty.IsNumeric && !ty.IsString;
        }

        /// <summary>The '(' that the ')' at t[i] closes (bound when not found).</summary>
        static int Open(List<Tok> t, int i, int bound)
        {
            int d = 0;
            for (int j = i; j >= bound; j--) { if (t[j].K == TK.RParen) d++; else if (t[j].K == TK.LParen && --d == 0) return j; }
            return bound;
        }

        bool IsStringOperand(List<Tok> t, int i, int bound, Scope sc, bool left)
        {
            if (left ? i < bound : i >= bound) return false;
            var k = t[i];
            if (k.K == TK.Str) return true;
            if (k.K == TK.Var) { Var v; return sc.Vars.TryGetValue(k.V, out v) && v.Type.IsString; }
            if (left && k.K == TK.RParen)
            {
                // CAST(... AS varchar) + or CONVERT(varchar, ...) +
                int j = Open(t, i, bound);
                if (j > bound && (t[j - 1].Is("CAST") || t[j - 1].Is("CONVERT")))
                {
                    var ty = TypeOf(t, j - 1, i + 1, sc);
                    return ty != null && ty.IsString;
                }
                return false;
            }
            if (!left && (k.Is("CAST") || k.Is("CONVERT")) && i + 1 < t.Count && t[i + 1].K == TK.LParen)
            {
                var ty = TypeOf(t, i, Close(t, i + 1) + 1, sc);
                return ty != null && ty.IsString;
            }
            if (k.IsName && !(i + 1 < t.Count && t[i + 1].K == TK.LParen))
            {
                int s0 = i;
                if (left) { while (s0 >= 2 && t[s0 - 1].K == TK.Dot) s0 -= 2; }
                int e0 = i + 1;
                if (!left) { while (e0 + 1 < t.Count && t[e0].K == TK.Dot) e0 += 2; }
                var c = ColumnOf(t, s0, e0);
                return c != null && c.Type.IsString;
            }
            return false;
        }

        /// <summary>The tables of a statement: alias and name -> table name.</summary>
        Dictionary<string, string> Aliases(List<Tok> t)
        {
            var r = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            for (int i = 0; i < t.Count; i++)
            {
                if (!(t[i].Is("FROM") || t[i].Is("JOIN") || t[i].Is("UPDATE") || t[i].Is("INTO") || (t[i].Is("INSERT") && i + 1 < t.Count && !t[i + 1].Is("INTO")) ||
                      (t[i].K == TK.Comma && i > 0 && InFromList(t, i))))
                    continue;
                int j = i + 1;
                if (j >= t.Count || !t[j].IsName) continue;
                string name = t[j].V;
                while (j + 2 < t.Count && t[j + 1].K == TK.Dot && (t[j + 2].IsName || t[j + 2].K == TK.Dot))
                { j += 2; if (t[j].K == TK.Dot) j++; name = t[j].V; }
                r[name] = name;
                j++;
                if (j < t.Count && t[j].Is("AS")) j++;
                if (j < t.Count && t[j].IsName && !NotAlias.Contains(t[j].V)) r[t[j].V] = name;
            }
            return r;
        }

        static bool InFromList(List<Tok> t, int comma)
        {
            int d = 0;
            for (int i = comma - 1; i >= 0; i--)
            {
                if (t[i].K == TK.RParen) d++;
                else if (t[i].K == TK.LParen) { if (d == 0) return false; d--; }
                else if (d == 0 && t[i].K == TK.Word)
                {
                    if (t[i].Is("FROM")) return true;
                    if (t[i].Is("SELECT") || t[i].Is("WHERE") || t[i].Is("SET") || t[i].Is("VALUES") || t[i].Is("ON") || t[i].Is("BY")) return false;
                }
            }
            return false;
        }

        /// <summary>The catalog column named by t[s..e) (col, alias.col or table.col), or null.</summary>
        ColInfo ColumnOf(List<Tok> t, int s, int e)
        {
            if (e - s == 1 && t[s].IsName)
            {
                foreach (var tn in _aliases.Values.Distinct(StringComparer.OrdinalIgnoreCase))
                {
                    var c = TableOf(tn)?.Col(t[s].V);
                    if (c != null) return c;
                }
                return null;
            }
            if (e - s >= 3 && t[e - 2].K == TK.Dot && t[e - 1].IsName && t[e - 3].IsName)
            {
                string tn;
                if (!_aliases.TryGetValue(t[e - 3].V, out tn)) tn = t[e - 3].V;
                return TableOf(tn)?.Col(t[e - 1].V);
            }
            return null;
        }

        TableInfo TableOf(string name)
        {
            if (name == null) return null;
            TableInfo ti;
            if (name.StartsWith("#", StringComparison.Ordinal)) return _temp.TryGetValue(name, out ti) ? ti : null;
            return Database.Table(_db, name);
        }

        /// <summary>The T-SQL type of the expression t[s..e), or null when unknown.</summary>
        SqlType TypeOf(List<Tok> t, int s, int e, Scope sc)
        {
            while (e - s >= 2 && t[s].K == TK.LParen && Close(t, s) == e - 1) { s++; e--; }
            if (e <= s) return null;
            // operators at this level: the type of highest precedence among the operands
            var terms = new List<Tuple<int, int>>();
            int d = 0, start = s;
            bool comparison = false;
            for (int i = s; i < e; i++)
            {
                var k = t[i];
                if (k.K == TK.LParen) d++;
                else if (k.K == TK.RParen) d--;
                else if (d == 0 && k.Is("CASE"))
                {
                    int depthCase = 0;
                    for (int j = i; j < e; j++)
                    {
                        if (t[j].Is("CASE")) depthCase++;
                        else if (t[j].Is("END") && --depthCase == 0) { i = j; break; }
                    }
                }
                else if (d == 0 && k.K == TK.Op && (k.V == "+" || k.V == "-" || k.V == "*" || k.V == "/" || k.V == "%") && i > start)
                { terms.Add(Tuple.Create(start, i)); start = i + 1; }
                else if (d == 0 && k.K == TK.Op && (k.V == "=" || k.V == "<" || k.V == ">" || k.V == "<>" || k.V == "<=" || k.V == ">=")) comparison = true;
            }
            if (comparison) return null;
            if (terms.Count > 0)
            {
                terms.Add(Tuple.Create(start, e));
                SqlType best = null;
                int size = 0;
                foreach (var term in terms)
                {
                    var ty = TypeOf(t, term.Item1, term.Item2, sc);
                    best = SqlType.Higher(best, ty);
                    if (ty != null && ty.IsString) size = size < 0 || ty.Size < 0 ? -1 : size + ty.Size;
                }
                // The joined length is capped at 8000 for nvarchar too, though SQL Server's
                // nvarchar without max holds at most 4000 characters.
                if (best != null && best.IsString && best.Size > 0)
                    best = SqlType.Of(best.Db, size < 0 || size > 8000 ? (size < 0 ? -1 : 8000) : size);
                return best;
            }
            var f = t[s];
            if (e - s == 1)
            {
                switch (f.K)
                {
                    case TK.Var:
                        Var v;
                        if (sc.Vars.TryGetValue(f.V, out v)) return v.Type;
                        if (f.V.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase)) return SqlType.Of(SqlDbType.Decimal, 0, 38, 0);
                        return SqlType.Of(SqlDbType.Int);
                    case TK.Str: return SqlType.Of(f.Unicode ? SqlDbType.NVarChar : SqlDbType.VarChar, Math.Max(1, f.V.Length));
                    case TK.Num:
                        if (f.V.StartsWith("0x", StringComparison.OrdinalIgnoreCase)) return SqlType.Of(SqlDbType.VarBinary, Math.Max(1, (f.V.Length - 2) / 2));
                        if (f.V.IndexOf('.') >= 0)
                        {
                            int sc2 = f.V.Length - f.V.IndexOf('.') - 1;
                            return SqlType.Of(SqlDbType.Decimal, 0, (byte)Math.Max(f.V.Length - 1, sc2), (byte)sc2);
                        }
                        // An integer literal of more than nine digits is bigint here, whereas SQL
                        // Server types 1000000000 as int and literals beyond the int range as
                        // decimal.
                        return SqlType.Of(f.V.Length > 9 ? SqlDbType.BigInt : SqlDbType.Int);
                }
                if (f.Is("NULL")) return null;
                if (f.Is("CURRENT_TIMESTAMP")) return SqlType.Of(SqlDbType.DateTime);
                if (f.Is("SYSTEM_USER") || f.Is("CURRENT_USER")) return SqlType.Of(SqlDbType.NVarChar, 128);
            }
            if ((f.Is("-") || f.IsOp("-") || f.IsOp("+")) && e - s > 1) return TypeOf(t, s + 1, e, sc);
            if (f.K == TK.LBrace) return SqlType.Of(SqlDbType.DateTime);
            if (f.K == TK.Word && s + 1 < e && t[s + 1].K == TK.LParen && Close(t, s + 1) + 1 < e && t[Close(t, s + 1) + 1].Is("OVER"))
                return TypeOf(t, s, Close(t, s + 1) + 1, sc);
            if (f.Is("CASE"))
            {
                for (int i = s + 1; i < e; i++)
                {
                    if (t[i].Is("THEN"))
                    {
                        int j = i + 1, dc = 0, dp = 0;
                        for (; j < e; j++)
                        {
                            if (t[j].K == TK.LParen) dp++; else if (t[j].K == TK.RParen) dp--;
                            else if (dp == 0 && t[j].Is("CASE")) dc++;
                            else if (dp == 0 && dc > 0 && t[j].Is("END")) dc--;
                            else if (dp == 0 && dc == 0 && (t[j].Is("WHEN") || t[j].Is("ELSE") || t[j].Is("END"))) break;
                        }
                        var ty = TypeOf(t, i + 1, j, sc);
                        if (ty != null) return ty;
                        i = j - 1;
                    }
                    else if (t[i].Is("ELSE"))
                    {
                        return TypeOf(t, i + 1, e - 1, sc);
                    }
                    else if (t[i].Is("CASE")) { int dc = 1; for (i++; i < e && dc > 0; i++) { if (t[i].Is("CASE")) dc++; else if (t[i].Is("END")) dc--; } i--; }
                }
                return null;
            }
            if (f.K == TK.LParen && t[s + 1].Is("SELECT"))
            {
                int c = Close(t, s);
                var items = SelectItems(t, s + 1, c);
                return items.Count > 0 ? TypeOf(t, items[0].Item1, items[0].Item2, sc) : null;
            }
            if (f.K == TK.Word && s + 1 < e && t[s + 1].K == TK.LParen && Close(t, s + 1) == e - 1)
            {
                int a = s + 2, c = e - 1;
                var args = SplitCommas(t, a, c);
                switch (f.V.ToUpperInvariant())
                {
                    case "CAST":
                    {
                        for (int j = c - 1; j > a; j--)
                            if (t[j].Is("AS")) { int p = j + 1; return SqlType.Parse(t, ref p); }
                        return null;
                    }
                    case "CONVERT": { int p = a; return SqlType.Parse(t, ref p); }
                    case "COUNT": return SqlType.Of(SqlDbType.Int);
                    case "COUNT_BIG": case "ROW_NUMBER": case "RANK": case "DENSE_RANK": return SqlType.Of(SqlDbType.BigInt);
                    case "SUM": case "MIN": case "MAX": case "AVG":
                    {
                        int a2 = a; if (a2 < c && (t[a2].Is("DISTINCT") || t[a2].Is("ALL"))) a2++;
                        var ty = TypeOf(t, a2, c, sc);
                        // SUM and AVG of bit give int here, while SQL Server rejects bit for these
                        // operators. AVG of decimal keeps its scale here, where SQL Server raises
                        // the scale to at least 6.
                        if (ty != null && (f.Is("SUM") || f.Is("AVG")) && (ty.Db == SqlDbType.TinyInt || ty.Db == SqlDbType.SmallInt || ty.Db == SqlDbType.Bit))
                            ty = SqlType.Of(SqlDbType.Int);
                        if (ty != null && f.Is("SUM") && ty.Db == SqlDbType.Decimal) ty = SqlType.Of(SqlDbType.Decimal, 0, 38, ty.Scale);
                        return ty;
                    }
                    case "ISNULL": case "COALESCE": case "IFNULL": case "NULLIF":
                        foreach (var arg in args) { var ty = TypeOf(t, arg.Item1, arg.Item2, sc); if (ty != null) return ty; }
                        return null;
                    case "GETDATE": case "SYSDATETIME": case "GETUTCDATE": return SqlType.Of(SqlDbType.DateTime);
                    case "DATEADD": return args.Count == 3 ? TypeOf(t, args[2].Item1, args[2].Item2, sc) : null;
                    case "SUSER_SNAME": case "SUSER_NAME": case "USER_NAME": case "DB_NAME": case "ORIGINAL_LOGIN": case "HOST_NAME": case "APP_NAME":
                        return SqlType.Of(SqlDbType.NVarChar, 128);
                    case "SUSER_SID": return SqlType.Of(SqlDbType.VarBinary, 85);
                    case "NEWID": return SqlType.Of(SqlDbType.UniqueIdentifier);
                    case "SCOPE_IDENTITY": case "IDENT_CURRENT": return SqlType.Of(SqlDbType.Decimal, 0, 38, 0);
                    case "LEN": case "CHARINDEX": case "DATEDIFF": case "DATEPART": case "YEAR": case "MONTH": case "DAY": case "IS_SRVROLEMEMBER":
                    case "IS_MEMBER": case "OBJECT_ID": case "DATALENGTH": return SqlType.Of(SqlDbType.Int);
                    case "LEFT": case "RIGHT": case "SUBSTRING": case "UPPER": case "LOWER": case "LTRIM": case "RTRIM": case "REPLACE":
                    case "ABS": case "ROUND": case "FLOOR": case "CEILING": case "STUFF": case "REVERSE":
                        return args.Count > 0 ? TypeOf(t, args[0].Item1, args[0].Item2, sc) : null;
                    // DATENAME is typed varchar here, where SQL Server returns nvarchar. REPLICATE
                    // is typed varchar(8000) whatever the type of its string argument.
                    case "SPACE": case "REPLICATE": case "DATENAME": return SqlType.Of(SqlDbType.VarChar, 8000);
                }
                return null;
            }
            if (f.IsName && e - s <= 5) return ColumnOf(t, s, e)?.Type;
            return null;
        }

        /// <summary>The items of the select list of the SELECT at t[sel]: ranges (without a trailing alias).</summary>
        static List<Tuple<int, int>> SelectItems(List<Tok> t, int sel, int end)
        {
            int i = sel + 1;
            if (i < end && (t[i].Is("DISTINCT") || t[i].Is("ALL"))) i++;
            if (i < end && t[i].Is("TOP")) { i++; i = t[i].K == TK.LParen ? Close(t, i) + 1 : i + 1; if (i < end && t[i].Is("PERCENT")) i++; }
            int stop = i, d = 0;
            for (; stop < end; stop++)
            {
                if (t[stop].K == TK.LParen) d++;
                else if (t[stop].K == TK.RParen) { if (d == 0) break; d--; }
                else if (d == 0 && (t[stop].Is("FROM") || t[stop].Is("INTO") || t[stop].Is("WHERE") || t[stop].Is("GROUP") || t[stop].Is("ORDER") ||
                                    t[stop].Is("UNION") || t[stop].Is("HAVING") || t[stop].Is("FOR") || t[stop].Is("EXCEPT") || t[stop].Is("INTERSECT") ||
                                    t[stop].Is("OPTION") || t[stop].K == TK.Semi)) break;
            }
            var r = new List<Tuple<int, int>>();
            foreach (var part in SplitCommas(t, i, stop))
            {
                int s = part.Item1, e = part.Item2;
                if (e - s >= 2 && t[e - 2].Is("AS")) e -= 2;
                else if (e - s >= 2 && t[e - 1].IsName && !t[e - 1].Is("END") && (t[e - 2].K != TK.Dot) && !(t[e - 2].K == TK.Op && !t[e - 2].IsOp("*")) &&
                         (t[e - 2].K == TK.RParen || t[e - 2].IsName || t[e - 2].K == TK.Str || t[e - 2].K == TK.Num || t[e - 2].K == TK.Var || t[e - 2].Is("END")) &&
                         !(t[e - 1].K == TK.Word && (t[e - 1].Is("NULL"))))
                    e -= 1;
                r.Add(Tuple.Create(s, e));
            }
            return r;
        }

        static string Quote(string name) => "\"" + name.Replace("\"", "\"\"") + "\"";

        internal static string Literal(object v)
        {
            v = SqlType.ToStore(v);
            if (v == null) return "NULL";
            if (v is string s) return "'" + s.Replace("'", "''") + "'";
            if (v is byte[] b) return "X'" + BitConverter.ToString(b).Replace("-", "") + "'";
            if (v is double d) return d.ToString("R", CultureInfo.InvariantCulture);
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }
    }
}
