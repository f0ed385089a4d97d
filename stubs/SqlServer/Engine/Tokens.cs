// Stand-in for Microsoft SQL Server: the T-SQL tokenizer and the statement splitter of the engine.
using System;
using System.Collections.Generic;
using System.Text;

namespace SqlServerStandIn.Engine
{
    /// <summary>
    /// Turns T-SQL text into tokens, cuts a script into batches at GO lines, and cuts a batch's
    /// tokens into statements. CREATE PROCEDURE, TRIGGER, VIEW and FUNCTION bodies stay whole, and
    /// BEGIN and END each form their own statement. SplitGo works on raw text before Tokenize,
    /// whose output SplitStatements takes.
    /// </summary>
    internal enum TK { Word, Ident, Str, Var, Num, Op, LParen, RParen, Comma, Semi, Dot, LBrace, RBrace }

    /// <summary>A T-SQL token. V is the name of a word or [quoted] identifier, or a string's content.</summary>
    internal sealed class Tok
    {
        public TK K;
        public string V;
        public bool Unicode;   // N'...'

        public Tok(TK k, string v) { K = k; V = v; }

        public bool Is(string word) => (K == TK.Word) && string.Equals(V, word, StringComparison.OrdinalIgnoreCase);
        public bool IsName => K == TK.Word || K == TK.Ident;
        public bool IsOp(string op) => K == TK.Op && V == op;

        public override string ToString()
        {
            switch (K)
            {
                case TK.Ident: return "[" + V.Replace("]", "]]") + "]";
                case TK.Str: return (Unicode ? "N'" : "'") + V.Replace("'", "''") + "'";
                default: return V;
            }
        }

        public static string Join(IList<Tok> toks, int start = 0, int end = -1)
        {
            if (end < 0) end = toks.Count;
            var sb = new StringBuilder();
            for (int i = start; i < end; i++) { if (sb.Length > 0) sb.Append(' '); sb.Append(toks[i]); }
            return sb.ToString();
        }
    }

    internal static class Lexer
    {
        public static List<Tok> Tokenize(string sql)
        {
            var r = new List<Tok>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && sql[i + 1] == '-') { while (i < n && sql[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int e = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    i = e < 0 ? n : e + 2; continue;
                }
                if (c == '\'' || ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\''))
                {
                    bool uni = c != '\'';
                    if (uni) i++;
                    var sb = new StringBuilder();
                    i++;
                    // A string with no closing quote runs to the end of the text here without
                    // error, where SQL Server rejects it as an unclosed quotation mark.
                    while (i < n)
                    {
                        if (sql[i] == '\'') { if (i + 1 < n && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                        sb.Append(sql[i++]);
                    }
                    r.Add(new Tok(TK.Str, sb.ToString()) { Unicode = uni });
                    continue;
                }
                // Double quotes always delimit an identifier here, as under QUOTED_IDENTIFIER ON;
                // with that option OFF, SQL Server reads them as a string.
                if (c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : '"';
                    var sb = new StringBuilder();
                    i++;
                    while (i < n)
                    {
                        if (sql[i] == close) { if (i + 1 < n && sql[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; break; }
                        sb.Append(sql[i++]);
                    }
                    r.Add(new Tok(TK.Ident, sb.ToString()));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
                {
                    int s = i;
                    if (c == '0' && i + 1 < n && (sql[i + 1] == 'x' || sql[i + 1] == 'X'))
                    {
                        i += 2; while (i < n && Uri.IsHexDigit(sql[i])) i++;
                    }
                    else
                    {
                        while (i < n && (char.IsDigit(sql[i]) || sql[i] == '.')) i++;
                        if (i < n && (sql[i] == 'e' || sql[i] == 'E') && i + 1 < n && (char.IsDigit(sql[i + 1]) || sql[i + 1] == '-' || sql[i + 1] == '+'))
                        { i += 2; while (i < n && char.IsDigit(sql[i])) i++; }
                    }
                    r.Add(new Tok(TK.Num, sql.Substring(s, i - s)));
                    continue;
                }
                if (char.IsLetter(c) || c == '_' || c == '#' || c == '@')
                {
                    int s = i;
                    i++;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '#' || sql[i] == '@' || sql[i] == '$')) i++;
                    string w = sql.Substring(s, i - s);
                    r.Add(new Tok(c == '@' ? TK.Var : TK.Word, w));
                    continue;
                }
                switch (c)
                {
                    case '(': r.Add(new Tok(TK.LParen, "(")); i++; continue;
                    case ')': r.Add(new Tok(TK.RParen, ")")); i++; continue;
                    case ',': r.Add(new Tok(TK.Comma, ",")); i++; continue;
                    case ';': r.Add(new Tok(TK.Semi, ";")); i++; continue;
                    case '.': r.Add(new Tok(TK.Dot, ".")); i++; continue;
                    case '{': r.Add(new Tok(TK.LBrace, "{")); i++; continue;
                    case '}': r.Add(new Tok(TK.RBrace, "}")); i++; continue;
                }
                string two = i + 1 < n ? sql.Substring(i, 2) : null;
                if (two == "<>" || two == "!=" || two == "<=" || two == ">=" || two == "!<" || two == "!>" || two == "||" ||
                    two == "+=" || two == "-=" || two == "*=" || two == "/=")
                { r.Add(new Tok(TK.Op, two)); i += 2; continue; }
                r.Add(new Tok(TK.Op, c.ToString()));
                i++;
            }
            return r;
        }

        /// <summary>Splits a script at lines that hold only GO.</summary>
        public static List<string> SplitGo(string script)
        {
            var batches = new List<string>();
            var sb = new StringBuilder();
            foreach (var line in script.Replace("\r\n", "\n").Split('\n'))
            {
                // GO with a count, such as GO 5, is not a separator here and stays in the batch
                // text, while sqlcmd and SSMS run the batch that many times.
                if (line.Trim().Equals("GO", StringComparison.OrdinalIgnoreCase))
                {
                    if (sb.ToString().Trim().Length > 0) batches.Add(sb.ToString());
                    sb.Clear();
                    continue;
                }
                sb.Append(line).Append('\n');
            }
            if (sb.ToString().Trim().Length > 0) batches.Add(sb.ToString());
            return batches;
        }

        static readonly HashSet<string> Starters = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "IF", "ELSE", "BEGIN", "END", "RETURN", "EXEC",
            "EXECUTE", "PRINT", "USE", "DROP", "CREATE", "ALTER", "GRANT", "REVOKE", "DENY", "WHILE", "TRUNCATE", "COMMIT", "ROLLBACK",
            "SAVE", "RAISERROR", "THROW"
        };

        /// <summary>Splits a batch into simple statements: at ';' and where a statement keyword starts a new one.
        /// CREATE PROCEDURE / TRIGGER / VIEW take the rest of the batch.</summary>
        public static List<List<Tok>> SplitStatements(List<Tok> toks)
        {
            var result = new List<List<Tok>>();
            var cur = new List<Tok>();
            int depth = 0, caseDepth = 0;
            bool sawSet = false, sawValues = false;
            for (int i = 0; i < toks.Count; i++)
            {
                var t = toks[i];
                if (depth == 0 && t.Is("CREATE") && i + 1 < toks.Count &&
                    (toks[i + 1].Is("PROCEDURE") || toks[i + 1].Is("PROC") || toks[i + 1].Is("TRIGGER") || toks[i + 1].Is("VIEW") || toks[i + 1].Is("FUNCTION")))
                {
                    Flush();
                    cur.AddRange(toks.GetRange(i, toks.Count - i));
                    break;
                }
                if (t.K == TK.Semi && depth == 0) { Flush(); continue; }
                if (t.K == TK.LParen) depth++;
                else if (t.K == TK.RParen) depth--;
                else if (t.Is("CASE")) caseDepth++;
                else if (t.Is("END") && caseDepth > 0) { caseDepth--; cur.Add(t); continue; }
                if (depth == 0 && caseDepth == 0 && t.K == TK.Word && Starters.Contains(t.V) && cur.Count > 0 && !Continues(cur, t, i > 0 ? toks[i - 1] : null, sawSet, sawValues))
                    Flush();
                if (depth == 0 && t.Is("SET")) sawSet = true;
                if (depth == 0 && t.Is("VALUES")) sawValues = true;
                cur.Add(t);
                // END and BEGIN stand alone, so that blocks can be rebuilt from the statement list.
                if (depth == 0 && caseDepth == 0 && (t.Is("END") || (t.Is("BEGIN") && !(i + 1 < toks.Count && (toks[i + 1].Is("TRAN") || toks[i + 1].Is("TRANSACTION"))))) && cur.Count == 1)
                    Flush();
            }
            Flush();
            return result;

            void Flush()
            {
                if (cur.Count > 0) result.Add(cur);
                cur = new List<Tok>();
                sawSet = false; sawValues = false;
            }
        }

        static bool Continues(List<Tok> cur, Tok t, Tok prev, bool sawSet, bool sawValues)
        {
            var first = cur[0];
            if (prev != null && (prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT"))) return true;
            if (t.Is("SELECT") && first.Is("INSERT") && !sawValues) return true;
            if ((t.Is("EXEC") || t.Is("EXECUTE")) && first.Is("INSERT") && !sawValues) return true;
            if (t.Is("SET") && first.Is("UPDATE") && !sawSet) return true;
            if (t.Is("SELECT") && first.Is("DECLARE") && prev != null && prev.IsOp("=")) return true;
            if (t.Is("SELECT") && first.Is("SET") && prev != null && prev.IsOp("=")) return true;
            if (first.Is("BEGIN") && cur.Count == 1 && (t.Is("TRAN") || t.Is("TRANSACTION"))) return true;
            if ((first.Is("COMMIT") || first.Is("ROLLBACK")) && cur.Count == 1) return false;
            if (first.Is("GRANT") || first.Is("REVOKE") || first.Is("DENY")) return (t.Is("SELECT") || t.Is("INSERT") || t.Is("UPDATE") || t.Is("DELETE") || t.Is("EXECUTE") || t.Is("EXEC"));
            if (first.Is("ALTER") || (first.Is("CREATE") && cur.Count > 1 && cur[1].Is("TABLE"))) return !(t.Is("SELECT") || t.Is("INSERT") || t.Is("CREATE") || t.Is("DROP") || t.Is("ALTER") || t.Is("IF") || t.Is("EXEC") || t.Is("DECLARE") || t.Is("GRANT"));
            return false;
        }
    }
}
