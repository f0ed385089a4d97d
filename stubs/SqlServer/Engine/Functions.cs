// Stand-in for Microsoft SQL Server: the T-SQL built-in functions that SQLite lacks, as SQLite functions.
using System;
using System.Data;
using System.Globalization;
using System.Linq;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn.Engine
{
    internal static class Functions
    {
        static bool IsNull(object v) => v == null || v is DBNull;
        static string Str(object v) => v is double d ? d.ToString("R", CultureInfo.InvariantCulture) : Convert.ToString(v, CultureInfo.InvariantCulture);

        public static void Register(SqliteConnection c, Session s)
        {
            c.CreateFunction("tsql_getdate", () => (object)DateTime.Now.ToString(SqlType.DateFormat, CultureInfo.InvariantCulture));
            c.CreateFunction("tsql_getutcdate", () => (object)DateTime.UtcNow.ToString(SqlType.DateFormat, CultureInfo.InvariantCulture));
            c.CreateFunction("tsql_newid", () => (object)Guid.NewGuid().ToString("D").ToUpperInvariant());
            c.CreateFunction("tsql_len", (object v) => IsNull(v) ? null : (object)(long)Str(v).TrimEnd(' ').Length, true);
            // A negative length gives an empty string here through Math.Max, while SQL Server's
            // LEFT and RIGHT raise an invalid length error instead.
            c.CreateFunction("tsql_left", (object v, object n) => IsNull(v) || IsNull(n) ? null : (object)Left(Str(v), Convert.ToInt32(n)), true);
            c.CreateFunction("tsql_right", (object v, object n) => IsNull(v) || IsNull(n) ? null : (object)Right(Str(v), Convert.ToInt32(n)), true);
            c.CreateFunction("tsql_charindex", (object a, object b) => CharIndex(a, b, 1), true);
            c.CreateFunction("tsql_charindex", (object a, object b, object st) => CharIndex(a, b, IsNull(st) ? 1 : Convert.ToInt32(st)), true);
            // A negative count yields an empty string here, whereas SQL Server's SPACE and
            // REPLICATE return NULL for it.
            c.CreateFunction("tsql_space", (object n) => IsNull(n) ? null : (object)new string(' ', Math.Max(0, Convert.ToInt32(n))), true);
            c.CreateFunction("tsql_replicate", (object v, object n) => IsNull(v) || IsNull(n) ? null : (object)string.Concat(Enumerable.Repeat(Str(v), Math.Max(0, Convert.ToInt32(n)))), true);
            c.CreateFunction("tsql_floor", (object v) => IsNull(v) ? null : v is long ? v : (object)Math.Floor(Convert.ToDouble(v, CultureInfo.InvariantCulture)), true);
            c.CreateFunction("tsql_ceiling", (object v) => IsNull(v) ? null : v is long ? v : (object)Math.Ceiling(Convert.ToDouble(v, CultureInfo.InvariantCulture)), true);
            // The result is always a double here, whereas SQL Server returns the type of the first
            // argument, so POWER(2, 0.5) gives 1 there and about 1.414 here.
            c.CreateFunction("tsql_power", (object v, object p) => IsNull(v) || IsNull(p) ? null : (object)Math.Pow(Convert.ToDouble(v, CultureInfo.InvariantCulture), Convert.ToDouble(p, CultureInfo.InvariantCulture)), true);
            c.CreateFunction("tsql_square", (object v) => IsNull(v) ? null : (object)Math.Pow(Convert.ToDouble(v, CultureInfo.InvariantCulture), 2), true);
            c.CreateFunction("tsql_rv", (object n) =>
            {
                var b = BitConverter.GetBytes(Convert.ToInt64(n));
                Array.Reverse(b);
                return (object)b;
            });
            c.CreateFunction("tsql_suser_sid", (object v) => IsNull(v) ? null : (object)Server.Sid(Str(v)), true);
            // Any role other than sysadmin is looked up in the login's role list and an unknown
            // role gives 0, whereas SQL Server returns NULL for a role name that is not valid.
            c.CreateFunction("tsql_is_srvrolemember", (object role) => IsSrvRoleMember(s, role, s.Login));
            c.CreateFunction("tsql_is_srvrolemember", (object role, object login) => IsSrvRoleMember(s, role, IsNull(login) ? s.Login : Str(login)));
            // An unknown role gives 0 here, where SQL Server's IS_MEMBER returns NULL.
            c.CreateFunction("tsql_is_member", (object role) => IsMember(s, Str(role)));
            c.CreateFunction("tsql_object_id", (object name) => ObjectId(s, name));
            c.CreateFunction("tsql_convert", (object type, object v) => Convert_(Str(type), v, null), true);
            c.CreateFunction("tsql_convert", (object type, object v, object style) => Convert_(Str(type), v, IsNull(style) ? (int?)null : Convert.ToInt32(style)), true);
            c.CreateFunction("tsql_datediff", (object part, object a, object b) => IsNull(a) || IsNull(b) ? null : (object)DateDiff(Str(part), SqlType.ParseDate(a), SqlType.ParseDate(b)), true);
            c.CreateFunction("tsql_dateadd", (object part, object n, object d) => IsNull(n) || IsNull(d) ? null : (object)DateAdd(Str(part), Convert.ToInt32(n), SqlType.ParseDate(d)).ToString(SqlType.DateFormat, CultureInfo.InvariantCulture), true);
            c.CreateFunction("tsql_datepart", (object part, object d) => IsNull(d) ? null : (object)(long)DatePart(Str(part), SqlType.ParseDate(d)), true);
            c.CreateFunction("tsql_datename", (object part, object d) => IsNull(d) ? null : (object)DateName(Str(part), SqlType.ParseDate(d)), true);
        }

        static string Left(string s, int n) => n >= s.Length ? s : s.Substring(0, Math.Max(0, n));
        static string Right(string s, int n) => n >= s.Length ? s : s.Substring(s.Length - Math.Max(0, n));

        /// <summary>
        /// The search always ignores case through the invariant culture, whereas SQL Server follows
        /// the collation of the inputs; an empty search string returns the start position here,
        /// while SQL Server returns 0.
        /// </summary>
        static object CharIndex(object find, object within, int start)
        {
            if (IsNull(find) || IsNull(within)) return null;
            string w = Str(within), f = Str(find);
            if (start < 1) start = 1;
            if (start > w.Length) return 0L;
            return (long)(CultureInfo.InvariantCulture.CompareInfo.IndexOf(w, f, start - 1, CompareOptions.IgnoreCase) + 1);
        }

        static object IsSrvRoleMember(Session s, object role, string login)
        {
            if (IsNull(role)) return null;
            string r = Str(role);
            if (r.Equals("sysadmin", StringComparison.OrdinalIgnoreCase)) return s.Server.IsSysAdmin(login) ? 1L : 0L;
            lock (s.Server.Sync)
            {
                Login l;
                return s.Server.Logins.TryGetValue(login, out l) && l.Roles.Contains(r, StringComparer.OrdinalIgnoreCase) ? 1L : 0L;
            }
        }

        static object IsMember(Session s, string role)
        {
            if (role.Equals("public", StringComparison.OrdinalIgnoreCase)) return 1L;
            if (role.Equals("db_owner", StringComparison.OrdinalIgnoreCase) && s.Server.IsSysAdmin(s.Login)) return 1L;
            lock (s.Server.Sync)
            {
                Login l;
                return s.Server.Logins.TryGetValue(s.Login, out l) && l.Roles.Contains(role, StringComparer.OrdinalIgnoreCase) ? 1L : 0L;
            }
        }

        /// <summary>
        /// Ids are not stored: a table gets 1000 plus its place in the catalog list, and a module
        /// gets a number from string.GetHashCode, which need not be stable across processes, so
        /// unlike SQL Server's object_id they can change; only brackets and a leading dbo. are
        /// stripped.
        /// </summary>
        static object ObjectId(Session s, object name)
        {
            if (IsNull(name)) return null;
            string n = Str(name).Replace("[", "").Replace("]", "");
            if (n.StartsWith("dbo.", StringComparison.OrdinalIgnoreCase)) n = n.Substring(4);
            var tables = s.Database.Tables(s.Handle).ToList();
            int i = tables.FindIndex(t => t.Name.Equals(n, StringComparison.OrdinalIgnoreCase));
            if (i >= 0) return (long)(1000 + i);
            var m = s.Database.Module(s.Handle, n);
            return m != null ? (object)(long)(Math.Abs(m.Name.ToLowerInvariant().GetHashCode()) % 100000000 + 2000000) : null;
        }

        /// <summary>CONVERT/CAST to a string, date, bit or uniqueidentifier type: the value as SQLite stores it.</summary>
        static object Convert_(string typeText, object v, int? style)
        {
            if (IsNull(v)) return null;
            var type = SqlType.Parse(typeText);
            var inv = CultureInfo.InvariantCulture;
            if (type.IsDate)
            {
                DateTime d;
                string s = v as string;
                if (s != null && style.HasValue)
                {
                    string[] f = style == 104 ? new[] { "dd.MM.yyyy", "dd.MM.yyyy HH:mm:ss" } : style == 103 ? new[] { "dd/MM/yyyy" } :
                                 style == 112 ? new[] { "yyyyMMdd" } : style == 101 ? new[] { "MM/dd/yyyy" } : new string[0];
                    if (!DateTime.TryParseExact(s.Trim(), f, inv, DateTimeStyles.None, out d)) d = SqlType.ParseDate(s);
                }
                else d = SqlType.ParseDate(v);
                if (type.Db == SqlDbType.Date) d = d.Date;
                return d.ToString(SqlType.DateFormat, inv);
            }
            if (type.Db == SqlDbType.Bit) return (bool)type.ToClr(v) ? 1L : 0L;
            if (type.Db == SqlDbType.UniqueIdentifier) return ((Guid)type.ToClr(v)).ToString("D").ToUpperInvariant();
            string text;
            if (v is string sv && style.HasValue && System.Text.RegularExpressions.Regex.IsMatch(sv, @"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d"))
            {
                var d = SqlType.ParseDate(sv);
                switch (style.Value % 100)
                {
                    case 4: text = d.ToString(style >= 100 ? "dd.MM.yyyy" : "dd.MM.yy", inv); break;
                    case 3: text = d.ToString(style >= 100 ? "dd/MM/yyyy" : "dd/MM/yy", inv); break;
                    case 1: text = d.ToString(style >= 100 ? "MM/dd/yyyy" : "MM/dd/yy", inv); break;
                    case 12: text = d.ToString(style >= 100 ? "yyyyMMdd" : "yyMMdd", inv); break;
                    case 8: text = d.ToString("HH:mm:ss", inv); break;
                    case 20: text = d.ToString("yyyy-MM-dd HH:mm:ss", inv); break;
                    case 21: text = d.ToString(SqlType.DateFormat, inv); break;
                    case 26: text = d.ToString("yyyy-MM-ddTHH:mm:ss.fff", inv); break;
                    default: text = d.ToString("MMM dd yyyy h:mmtt", inv); break;
                }
            }
            else text = v is byte[] b ? System.Text.Encoding.Default.GetString(b) : Str(v);
            int max = type.Size > 0 ? type.Size : int.MaxValue;
            return text.Length > max ? text.Substring(0, max) : text;
        }

        static string Part(string p)
        {
            switch (p.ToLowerInvariant())
            {
                case "yy": case "yyyy": case "year": return "year";
                case "qq": case "q": case "quarter": return "quarter";
                case "mm": case "m": case "month": return "month";
                case "dy": case "y": case "dayofyear": return "dayofyear";
                case "dd": case "d": case "day": return "day";
                case "wk": case "ww": case "week": return "week";
                case "dw": case "weekday": return "weekday";
                case "hh": case "hour": return "hour";
                case "mi": case "n": case "minute": return "minute";
                case "ss": case "s": case "second": return "second";
                case "ms": case "millisecond": return "millisecond";
                default: throw new ArgumentException("'" + p + "' is not a recognized datepart option.");
            }
        }

        static long DateDiff(string part, DateTime a, DateTime b)
        {
            switch (Part(part))
            {
                case "year": return b.Year - a.Year;
                case "quarter": return (b.Year - a.Year) * 4 + (b.Month - 1) / 3 - (a.Month - 1) / 3;
                case "month": return (b.Year - a.Year) * 12 + b.Month - a.Month;
                case "dayofyear": case "day": case "weekday": return (long)(b.Date - a.Date).TotalDays;
                case "week": return (long)Math.Floor(((b.Date - a.Date).TotalDays + (int)a.DayOfWeek) / 7);
                case "hour": return (long)(Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour;
                case "minute": return (long)(Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute;
                case "second": return (long)(Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond;
                default: return (long)(b - a).TotalMilliseconds;
            }
        }

        static long Trunc(DateTime d, long unit) => d.Ticks - d.Ticks % unit;

        static DateTime DateAdd(string part, int n, DateTime d)
        {
            switch (Part(part))
            {
                case "year": return d.AddYears(n);
                case "quarter": return d.AddMonths(3 * n);
                case "month": return d.AddMonths(n);
                case "week": return d.AddDays(7 * n);
                case "hour": return d.AddHours(n);
                case "minute": return d.AddMinutes(n);
                case "second": return d.AddSeconds(n);
                case "millisecond": return d.AddMilliseconds(n);
                default: return d.AddDays(n);
            }
        }

        static int DatePart(string part, DateTime d)
        {
            switch (Part(part))
            {
                case "year": return d.Year;
                case "quarter": return (d.Month - 1) / 3 + 1;
                case "month": return d.Month;
                case "dayofyear": return d.DayOfYear;
                // Week and weekday numbering always starts on Sunday, as under SQL Server's
                // default DATEFIRST of 7; this code never reads a DATEFIRST setting.
                case "week": return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday);
                case "weekday": return (int)d.DayOfWeek + 1;
                case "hour": return d.Hour;
                case "minute": return d.Minute;
                case "second": return d.Second;
                case "millisecond": return d.Millisecond;
                default: return d.Day;
            }
        }

        static string DateName(string part, DateTime d)
        {
            switch (Part(part))
            {
                // Names always come in English from the invariant culture, whereas SQL Server uses
                // the session language.
                case "month": return d.ToString("MMMM", CultureInfo.InvariantCulture);
                case "weekday": return d.DayOfWeek.ToString();
                default: return DatePart(part, d).ToString(CultureInfo.InvariantCulture);
            }
        }
    }
}
