/*
 * Builds fake database objects for tests out of in-memory tables. Table registers named
 * DataTables. Device returns a proxy device whose connection hands out command proxies, and each
 * command's ExecuteReader answers its SQL text by regex: the table named after FROM, the rows that
 * match each parameter naming a column, and the columns of the SELECT list in order. Every fake is
 * a RealProxy transparent proxy that routes each interface call by method name to a lambda, and
 * members the lambda does not handle return null.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Text.RegularExpressions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security.Tests
{
    /// <summary>
    /// A device that answers the security queries from given rows: the table after FROM, rows
    /// filtered by the parameters named like a column, the columns of the select list in order.
    /// </summary>
    internal sealed class TableDevice
    {
        /// <summary>
        /// Tables are keyed ignoring case, so a query naming 'users' finds a table registered as
        /// 'Users'; registering the same name again replaces the earlier table.
        /// </summary>
        private readonly Dictionary<string, DataTable> _tables = new Dictionary<string, DataTable>(StringComparer.OrdinalIgnoreCase);

        public TableDevice Table(string name, string columns, params object[][] rows)
        {
            var table = new DataTable(name);
            // Columns are added without a type, so DataTable makes them string columns and row
            // values are stored as strings.
            foreach (var column in columns.Split(','))
                table.Columns.Add(column);
            // Each row array gives its values in column order; Rows.Add throws if an array is
            // longer than the column list.
            foreach (var row in rows)
                table.Rows.Add(row);
            _tables[name] = table;
            // Returns the device itself so Table calls can be chained.
            return this;
        }

        public IGenericDevice Device()
        {
            // The connection answers only CreateSqlStringCommand, passing its first argument (or
            // null when called without one) to Command; every other member returns null.
            IGenericConnection connection = Fake<IGenericConnection>((m, a) => m == "CreateSqlStringCommand" ? Command(a.Length > 0 ? (string)a[0] : null) : null);
            // Every read of GenericConnection returns the same connection instance.
            return Fake<IGenericDevice>((m, a) => m == "get_GenericConnection" ? connection : null);
        }

        private IGenericCommand Command(string text)
        {
            // Parameters belong to one command and are keyed ignoring case, so appending a name
            // again overwrites its earlier value.
            var parameters = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
            return Fake<IGenericCommand>((m, a) =>
            {
                // Replaces the captured text, so ExecuteReader queries whatever text was set last.
                if (m == "set_CommandText") text = (string)a[0];
                // The first argument is taken as the name and the last as the value, whatever the
                // overload's argument count.
                if (m == "AppendInParameter") parameters[(string)a[0]] = a[a.Length - 1];
                // Each ExecuteReader builds a new reader from the current text and parameters.
                return m == "ExecuteReader" ? Reader(text, parameters) : null;
            });
        }

        private IGenericReader Reader(string text, Dictionary<string, object> parameters)
        {
            DataTable table;
            var rows = new List<DataRow>();
            var columns = new List<string>();
            // The table name is the word after FROM, with an optional opening bracket skipped,
            // e.g. 'SELECT a FROM [Users] WHERE ...' gives 'Users'; an unknown table leaves no
            // rows and no columns, so the first Read returns false.
            if (_tables.TryGetValue(Regex.Match(text, @"FROM\s+\[?(\w+)").Groups[1].Value, out table))
            {
                // A row is kept when, for every parameter that is also a column name, the row
                // value as text equals the parameter's text; parameters without a matching column
                // are ignored, so {Name, Flag} on a table without Flag filters on Name only.
                rows = table.Rows.Cast<DataRow>().Where(row => parameters.All(p => !table.Columns.Contains(p.Key) || Convert.ToString(row[p.Key]) == Text(p.Value))).ToList();
                string list = Regex.Match(text, @"SELECT\s+(.*?)\s+FROM", RegexOptions.Singleline).Groups[1].Value;
                // '*' gives all table columns in table order; otherwise the list is split on
                // commas and trimmed, so 'a, b' gives [a, b], with expressions or aliases kept as
                // written.
                columns = list.Trim() == "*" ? table.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToList() : list.Split(',').Select(c => c.Trim()).ToList();
            }

            // The reader starts before the first row, so values can only be read after a Read that
            // returned true.
            int index = -1;
            // An int key picks the select-list column at that position, and any other key is cast
            // to a column name; with columns [Id, Name], key 1 reads Name of the current row.
            Func<object, object> value = key => rows[index][key is int ? columns[(int)key] : (string)key];
            return Fake<IGenericReader>((m, a) =>
            {
                switch (m)
                {
                    case "Read": return ++index < rows.Count;
                    case "get_HasRows": return rows.Count > 0;
                    // Checks the select list, not the table, ignoring case.
                    case "Contains": return columns.Contains((string)a[0], StringComparer.OrdinalIgnoreCase);
                    case "GetString": return Convert.ToString(value(a[0]));
                    case "GetInt16": return Convert.ToInt16(value(a[0]));
                    case "GetInt32": return Convert.ToInt32(value(a[0]));
                    default: return null;
                }
            });
        }

        private static string Text(object value)
        {
            // Enum parameters compare by their underlying number, so an enum member whose value is
            // 3 matches a row holding '3', not the member's name.
            return Convert.ToString(value is Enum ? Convert.ChangeType(value, Enum.GetUnderlyingType(value.GetType())) : value);
        }

        private static T Fake<T>(Func<string, object[], object> answer)
        {
            return (T)new Proxy(typeof(T), answer).GetTransparentProxy();
        }

        /// <summary>
        /// Passes each call on the transparent proxy to the answer function with its method name
        /// (accessors appear as get_X or set_X) and its input arguments.
        /// </summary>
        private sealed class Proxy : RealProxy
        {
            private readonly Func<string, object[], object> _answer;

            public Proxy(Type type, Func<string, object[], object> answer) : base(type)
            {
                _answer = answer;
            }

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                // The answer becomes the return value, with no out arguments filled.
                return new ReturnMessage(_answer(call.MethodName, call.InArgs), null, 0, call.LogicalCallContext, call);
            }
        }
    }
}
