// Stand-in for Microsoft SQL Server: EXEC, RPCs, stored procedures and triggers of the engine.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace SqlServerStandIn.Engine
{
    public sealed partial class Session
    {
        sealed class ProcParam { public string Name; public SqlType Type; public List<Tok> Default; public bool Output; }
        sealed class Proc { public List<ProcParam> Params = new List<ProcParam>(); public List<Node> Body; public HashSet<string> Events; }

        readonly Dictionary<int, Tuple<string, string>> _prepared = new Dictionary<int, Tuple<string, string>>();
        int _nextHandle = 1;

        /// <summary>EXEC [@rc =] name args / EXEC (string): t from index s.</summary>
        void ExecStatement(List<Tok> t, int s, Scope sc, List<Result> results)
        {
            if (t[s].K == TK.LParen)
            {
                string text = System.Convert.ToString(Scalar(Emit(t, s + 1, Close(t, s), sc), sc));
                var nodes = Build(Lexer.SplitStatements(Lexer.Tokenize(text)));
                Run(nodes, new Scope(), results);
                return;
            }
            Var rc = null;
            if (t[s].K == TK.Var && t[s + 1].IsOp("=")) { rc = sc.Vars[t[s].V]; s += 2; }
            int i = s;
            string name = Name(t, ref i);
            var args = new List<Arg>();
            foreach (var part in SplitCommas(t, i, t.Count))
            {
                int a = part.Item1, e = part.Item2;
                var arg = new Arg();
                if (t[a].K == TK.Var && a + 1 < e && t[a + 1].IsOp("=")) { arg.Name = t[a].V; a += 2; }
                if (e - 1 > a && (t[e - 1].Is("OUTPUT") || t[e - 1].Is("OUT"))) { arg.Output = true; e--; }
                // A DEFAULT argument is dropped from the list, so a later positional argument
                // moves up to the parameter DEFAULT stood for, whereas SQL Server keeps positions
                // and gives that parameter its default.
                if (e - a == 1 && t[a].Is("DEFAULT")) continue;
                if (e - a == 1 && t[a].K == TK.Var && !t[a].V.StartsWith("@@", StringComparison.Ordinal))
                {
                    Var v;
                    if (!sc.Vars.TryGetValue(t[a].V, out v)) throw Fail(137, "Must declare the scalar variable \"" + t[a].V + "\".");
                    arg.Value = v.Value; arg.Type = v.Type;
                    if (arg.Output) arg.Target = t[a].V;
                }
                else if (e - a == 1 && t[a].IsName && !t[a].Is("NULL"))
                {
                    arg.Value = t[a].V; arg.Type = SqlType.Of(SqlDbType.NVarChar, Math.Max(1, t[a].V.Length));
                }
                else
                {
                    arg.Type = TypeOf(t, a, e, sc);
                    var v = Scalar(Emit(t, a, e, sc), sc);
                    arg.Value = arg.Type != null ? ConvertTo(arg.Type, v) : (v ?? DBNull.Value);
                    if (arg.Type == null) arg.Type = SqlType.Of(SqlDbType.NVarChar, 4000);
                }
                args.Add(arg);
            }
            int status = CallProcedure(name, args, sc, results, false);
            if (rc != null) rc.Value = ConvertTo(rc.Type, status);
            foreach (var arg in args)
                if (arg.Target != null) { var v = sc.Vars[arg.Target]; v.Value = ConvertTo(v.Type, arg.Value); }
        }

        /// <summary>Runs a procedure; OUTPUT arguments get their values back in Arg.Value. Returns the return status.</summary>
        int CallProcedure(string name, List<Arg> args, Scope caller, List<Result> results, bool rpc)
        {
            // Only the part after the last dot is used, so any schema or database prefix is
            // ignored, unlike SQL Server, which resolves the procedure in the named schema.
            string n = name;
            int dot = n.LastIndexOf('.');
            if (dot >= 0) n = n.Substring(dot + 1);
            switch (n.ToLowerInvariant())
            {
                case "sp_executesql":
                    if (args.Count == 0) throw Fail(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
                    ExecuteSql(StringArg(args[0]), args.Count > 1 ? StringArg(args[1]) : null, args.Skip(2).ToList(), results);
                    return 0;
                case "sp_prepexec":
                {
                    int h = _nextHandle++;
                    _prepared[h] = Tuple.Create(StringArg(args[2]), StringArg(args[1]));
                    args[0].Value = h;
                    ExecuteSql(StringArg(args[2]), StringArg(args[1]), args.Skip(3).ToList(), results);
                    return 0;
                }
                case "sp_prepare":
                {
                    int h = _nextHandle++;
                    _prepared[h] = Tuple.Create(StringArg(args[2]), StringArg(args[1]));
                    args[0].Value = h;
                    return 0;
                }
                case "sp_execute":
                {
                    Tuple<string, string> p;
                    if (!_prepared.TryGetValue(System.Convert.ToInt32(args[0].Value), out p)) throw Fail(8179, "Could not find prepared statement with handle " + args[0].Value + ".");
                    ExecuteSql(p.Item1, p.Item2, args.Skip(1).ToList(), results);
                    return 0;
                }
                case "sp_unprepare":
                    _prepared.Remove(System.Convert.ToInt32(args[0].Value));
                    return 0;
            }
            if (SysTables.IsSystemProc(n)) return SysTables.Call(this, n, args, results);
            var m = Database.Module(_db, n);
            if (m == null || m.Kind != "P") throw Fail(2812, "Could not find stored procedure '" + name + "'.");
            var proc = Parse(m);
            var sc = new Scope();
            int pos = 0;
            var bound = new Dictionary<ProcParam, Arg>();
            foreach (var a in args)
            {
                ProcParam pp;
                if (a.Name != null)
                {
                    pp = proc.Params.FirstOrDefault(x => x.Name.Equals(a.Name, StringComparison.OrdinalIgnoreCase));
                    if (pp == null) throw Fail(8145, a.Name + " is not a parameter for procedure " + n + ".");
                }
                else
                {
                    if (pos >= proc.Params.Count) throw Fail(8144, "Procedure or function " + n + " has too many arguments specified.");
                    pp = proc.Params[pos++];
                }
                bound[pp] = a;
            }
            foreach (var pp in proc.Params)
            {
                Arg a;
                object v;
                if (bound.TryGetValue(pp, out a)) v = a.Value;
                else if (pp.Default != null) v = Scalar(Emit(pp.Default, 0, pp.Default.Count, sc), sc);
                else throw Fail(201, "Procedure or function '" + n + "' expects parameter '" + pp.Name + "', which was not supplied.");
                sc.Vars[pp.Name] = new Var { Type = pp.Type, Value = ConvertTo(pp.Type, v) };
            }
            bool noCount = _noCount;
            try
            {
                Run(proc.Body, sc, results);
            }
            finally
            {
                _noCount = noCount;
            }
            foreach (var pp in proc.Params)
            {
                Arg a;
                if (pp.Output && bound.TryGetValue(pp, out a) && a.Output)
                    a.Value = a.Type != null ? ConvertTo(a.Type, sc.Vars[pp.Name].Value) : sc.Vars[pp.Name].Value;
            }
            return sc.Return ?? 0;
        }

        static string StringArg(Arg a) => a.Value == null || a.Value is DBNull ? null : System.Convert.ToString(a.Value);

        /// <summary>sp_executesql: the statement with its declared parameters in a scope of its own.</summary>
        void ExecuteSql(string statement, string declarations, List<Arg> values, List<Result> results)
        {
            var sc = new Scope();
            var names = new List<string>();
            var outputs = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            if (!string.IsNullOrWhiteSpace(declarations))
            {
                var t = Lexer.Tokenize(declarations);
                foreach (var part in SplitCommas(t, 0, t.Count))
                {
                    int i = part.Item1;
                    string name = t[i++].V;
                    if (t[i].Is("AS")) i++;
                    var type = SqlType.Parse(t, ref i);
                    if (type == null) throw Fail(2715, "Column, parameter, or variable " + name + ": Cannot find data type " + t[i].V + ".");
                    if (i < part.Item2 && (t[i].Is("OUTPUT") || t[i].Is("OUT"))) outputs.Add(name);
                    sc.Vars[name] = new Var { Type = type, Value = DBNull.Value };
                    names.Add(name);
                }
            }
            int pos = 0;
            foreach (var a in values)
            {
                string name = a.Name ?? (pos < names.Count ? names[pos] : null);
                pos++;
                Var v;
                if (name == null || !sc.Vars.TryGetValue(name, out v)) throw Fail(8145, (a.Name ?? "@" + pos) + " is not a parameter for procedure sp_executesql.");
                v.Value = ConvertTo(v.Type, a.Value);
            }
            var nodes = Build(Lexer.SplitStatements(Lexer.Tokenize(statement ?? "")));
            Run(nodes, sc, results);
            // Only named OUTPUT arguments get their values back here, whereas SQL Server also
            // returns values to positional OUTPUT arguments.
            foreach (var a in values)
                if (a.Output && a.Name != null && outputs.Contains(a.Name)) a.Value = sc.Vars[a.Name].Value;
        }

        Proc Parse(Module m)
        {
            var cached = m.Parsed as Proc;
            if (cached != null) return cached;
            var t = Lexer.Tokenize(m.Definition);
            var proc = new Proc();
            int i = 1;
            if (t[i].Is("OR")) i += 2;
            bool trigger = t[i].Is("TRIGGER");
            i++;
            Name(t, ref i);
            if (trigger)
            {
                i++;
                Name(t, ref i);
                proc.Events = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                for (; !t[i].Is("AS"); i++)
                    if (t[i].Is("INSERT") || t[i].Is("UPDATE") || t[i].Is("DELETE")) proc.Events.Add(t[i].V);
            }
            else
            {
                bool paren = t[i].K == TK.LParen;
                if (paren) i++;
                while (i < t.Count && t[i].K == TK.Var)
                {
                    var pp = new ProcParam { Name = t[i++].V };
                    if (t[i].Is("AS")) i++;
                    pp.Type = SqlType.Parse(t, ref i);
                    if (pp.Type == null) throw Fail(2715, "Column, parameter, or variable " + pp.Name + ": Cannot find data type " + t[i].V + ".");
                    if (t[i].Is("VARYING")) i++;
                    if (t[i].IsOp("="))
                    {
                        int s = ++i;
                        if (t[i].IsOp("-")) i++;
                        i++;
                        pp.Default = t.GetRange(s, i - s);
                    }
                    while (t[i].Is("OUTPUT") || t[i].Is("OUT") || t[i].Is("READONLY")) { if (!t[i].Is("READONLY")) pp.Output = true; i++; }
                    proc.Params.Add(pp);
                    if (t[i].K == TK.Comma) i++;
                }
                if (paren && t[i].K == TK.RParen) i++;
                while (!t[i].Is("AS")) i++;
            }
            i++;
            proc.Body = Build(Lexer.SplitStatements(t.GetRange(i, t.Count - i)));
            m.Parsed = proc;
            return proc;
        }

        HashSet<string> TriggerEvents(Module m) => Parse(m).Events;

        void RunTrigger(Module m, string insertedTable)
        {
            var proc = Parse(m);
            var sc = new Scope { Inserted = insertedTable };
            var results = new List<Result>();
            bool noCount = _noCount;
            try
            {
                Run(proc.Body, sc, results);
            }
            finally
            {
                _noCount = noCount;
            }
            var err = results.FirstOrDefault(r => r.Error != null);
            if (err != null) throw new SqlFail(err.Error, true);
        }
    }
}
