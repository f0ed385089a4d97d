// Stand-in for Microsoft SQL Server: the T-SQL data types of the engine, their SQLite storage and their .NET values.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;

namespace SqlServerStandIn.Engine
{
    /// <summary>A declared T-SQL type such as varchar(20), decimal(18,2) or int.</summary>
    internal sealed class SqlType
    {
        public string Name;          // lower case T-SQL name
        public SqlDbType Db;
        public int Size;             // characters for char types, bytes otherwise; -1 for (max)
        public byte Precision, Scale;

        static readonly Dictionary<string, SqlDbType> Names = new Dictionary<string, SqlDbType>(StringComparer.OrdinalIgnoreCase)
        {
            {"bigint", SqlDbType.BigInt}, {"int", SqlDbType.Int}, {"integer", SqlDbType.Int}, {"smallint", SqlDbType.SmallInt},
            {"tinyint", SqlDbType.TinyInt}, {"bit", SqlDbType.Bit}, {"decimal", SqlDbType.Decimal}, {"numeric", SqlDbType.Decimal},
            {"dec", SqlDbType.Decimal}, {"money", SqlDbType.Money}, {"smallmoney", SqlDbType.SmallMoney}, {"float", SqlDbType.Float},
            {"real", SqlDbType.Real}, {"datetime", SqlDbType.DateTime}, {"smalldatetime", SqlDbType.SmallDateTime},
            {"date", SqlDbType.Date}, {"datetime2", SqlDbType.DateTime2}, {"time", SqlDbType.Time}, {"char", SqlDbType.Char},
            {"varchar", SqlDbType.VarChar}, {"text", SqlDbType.Text}, {"nchar", SqlDbType.NChar}, {"nvarchar", SqlDbType.NVarChar},
            {"ntext", SqlDbType.NText}, {"sysname", SqlDbType.NVarChar}, {"binary", SqlDbType.Binary},
            {"varbinary", SqlDbType.VarBinary}, {"image", SqlDbType.Image}, {"uniqueidentifier", SqlDbType.UniqueIdentifier},
            {"rowversion", SqlDbType.Timestamp}, {"timestamp", SqlDbType.Timestamp}, {"xml", SqlDbType.Xml},
        };

        public static SqlType Of(SqlDbType db, int size = 0, byte prec = 0, byte scale = 0)
        {
            var t = new SqlType { Db = db, Size = size, Precision = prec, Scale = scale, Name = db.ToString().ToLowerInvariant() };
            if (db == SqlDbType.Timestamp) t.Name = "timestamp";
            t.Complete();
            return t;
        }

        /// <summary>Reads a type at toks[i] (name, then an optional (n), (max) or (p,s)); i ends after it.</summary>
        public static SqlType Parse(IList<Tok> toks, ref int i)
        {
            if (i >= toks.Count || !toks[i].IsName) return null;
            string name = toks[i].V;
            if (toks[i].K == TK.Word && i + 2 < toks.Count && toks[i + 1].K == TK.Dot) { i += 2; name = toks[i].V; }  // sys.int, dbo.x
            SqlDbType db;
            if (!Names.TryGetValue(name, out db)) return null;
            i++;
            var t = new SqlType { Name = name.ToLowerInvariant(), Db = db };
            if (t.Name == "sysname") t.Size = 128;
            if (i < toks.Count && toks[i].K == TK.LParen)
            {
                i++;
                if (toks[i].Is("max")) t.Size = -1;
                else
                {
                    int a = int.Parse(toks[i].V, CultureInfo.InvariantCulture);
                    if (db == SqlDbType.Decimal) t.Precision = (byte)a; else t.Size = a;
                }
                i++;
                if (toks[i].K == TK.Comma) { t.Scale = byte.Parse(toks[i + 1].V, CultureInfo.InvariantCulture); i += 2; }
                i++;  // )
            }
            t.Complete();
            return t;
        }

        public static SqlType Parse(string text)
        {
            int i = 0;
            return Parse(Lexer.Tokenize(text), ref i);
        }

        void Complete()
        {
            switch (Db)
            {
                case SqlDbType.BigInt: Size = 8; break;
                case SqlDbType.Int: Size = 4; break;
                case SqlDbType.SmallInt: Size = 2; break;
                case SqlDbType.TinyInt: Size = 1; break;
                case SqlDbType.Bit: Size = 1; break;
                case SqlDbType.Money: Size = 8; Precision = 19; Scale = 4; break;
                case SqlDbType.SmallMoney: Size = 4; Precision = 10; Scale = 4; break;
                case SqlDbType.Float:
                    if (Size > 0 && Size <= 24) { Db = SqlDbType.Real; Size = 4; } else Size = 8; break;
                case SqlDbType.Real: Size = 4; break;
                // Every decimal gets a size of 17 bytes here, whatever its precision, whereas SQL
                // Server stores 5, 9, 13 or 17 bytes for precisions up to 9, 19, 28 and 38.
                case SqlDbType.Decimal: if (Precision == 0) Precision = 18; Size = 17; break;
                case SqlDbType.DateTime: Size = 8; break;
                case SqlDbType.SmallDateTime: Size = 4; break;
                case SqlDbType.Date: Size = 3; break;
                case SqlDbType.DateTime2: Size = 8; Scale = Scale == 0 ? (byte)7 : Scale; break;
                case SqlDbType.Time: Size = 5; break;
                case SqlDbType.UniqueIdentifier: Size = 16; break;
                case SqlDbType.Timestamp: Size = 8; break;
                case SqlDbType.Text: case SqlDbType.Image: Size = int.MaxValue; break;
                case SqlDbType.NText: Size = int.MaxValue / 2; break;
                case SqlDbType.Xml: Size = -1; break;
                case SqlDbType.Char: case SqlDbType.VarChar: case SqlDbType.NChar: case SqlDbType.NVarChar:
                case SqlDbType.Binary: case SqlDbType.VarBinary:
                    // A varchar or nvarchar without a length gets 30 here in every context, while
                    // SQL Server uses 30 only in CAST and CONVERT and 1 in declarations; char,
                    // nchar, binary and varbinary get 1 here in every context.
                    if (Size == 0) Size = (Db == SqlDbType.VarChar || Db == SqlDbType.NVarChar) && Name != "sysname" ? 30 : (Name == "sysname" ? 128 : 1);
                    break;
            }
        }

        public bool IsString => Db == SqlDbType.Char || Db == SqlDbType.VarChar || Db == SqlDbType.Text || Db == SqlDbType.NChar ||
                                Db == SqlDbType.NVarChar || Db == SqlDbType.NText || Db == SqlDbType.Xml;
        public bool IsBinary => Db == SqlDbType.Binary || Db == SqlDbType.VarBinary || Db == SqlDbType.Image || Db == SqlDbType.Timestamp;
        public bool IsInteger => Db == SqlDbType.BigInt || Db == SqlDbType.Int || Db == SqlDbType.SmallInt || Db == SqlDbType.TinyInt || Db == SqlDbType.Bit;
        public bool IsDate => Db == SqlDbType.DateTime || Db == SqlDbType.SmallDateTime || Db == SqlDbType.Date || Db == SqlDbType.DateTime2;
        public bool IsNumeric => IsInteger || Db == SqlDbType.Decimal || Db == SqlDbType.Money || Db == SqlDbType.SmallMoney ||
                                 Db == SqlDbType.Float || Db == SqlDbType.Real;

        /// <summary>The length limit SQL Server enforces (8152), or 0.</summary>
        public int MaxLength => (IsString || IsBinary) && Db != SqlDbType.Timestamp && Size > 0 && Size < 8001 ? Size : 0;

        /// <summary>The SQLite column type (its affinity).</summary>
        public string Affinity => IsInteger ? "INTEGER" : IsNumeric ? "REAL" : IsBinary ? "BLOB" : "TEXT";

        /// <summary>The T-SQL text of the type, e.g. varchar(20).</summary>
        public override string ToString()
        {
            switch (Db)
            {
                case SqlDbType.Char: case SqlDbType.VarChar: case SqlDbType.NChar: case SqlDbType.NVarChar:
                case SqlDbType.Binary: case SqlDbType.VarBinary:
                    return Name + "(" + (Size < 0 ? "max" : Size.ToString(CultureInfo.InvariantCulture)) + ")";
                case SqlDbType.Decimal: return "decimal(" + Precision + "," + Scale + ")";
                default: return Name;
            }
        }

        /// <summary>T-SQL data type precedence (higher wins in an expression).</summary>
        public int Rank
        {
            get
            {
                switch (Db)
                {
                    case SqlDbType.DateTime2: return 30; case SqlDbType.DateTime: return 29; case SqlDbType.SmallDateTime: return 28;
                    case SqlDbType.Date: return 27; case SqlDbType.Time: return 26; case SqlDbType.Float: return 25;
                    case SqlDbType.Real: return 24; case SqlDbType.Decimal: return 23; case SqlDbType.Money: return 22;
                    case SqlDbType.SmallMoney: return 21; case SqlDbType.BigInt: return 20; case SqlDbType.Int: return 19;
                    case SqlDbType.SmallInt: return 18; case SqlDbType.TinyInt: return 17; case SqlDbType.Bit: return 16;
                    case SqlDbType.NText: return 15; case SqlDbType.Text: return 14; case SqlDbType.Image: return 13;
                    case SqlDbType.Timestamp: return 12; case SqlDbType.UniqueIdentifier: return 11; case SqlDbType.NVarChar: return 10;
                    case SqlDbType.NChar: return 9; case SqlDbType.VarChar: return 8; case SqlDbType.Char: return 7;
                    // Xml falls to the default 5 here, level with binary and below every type
                    // named above, while SQL Server ranks xml above datetime2.
                    case SqlDbType.VarBinary: return 6; default: return 5;
                }
            }
        }

        public static SqlType Higher(SqlType a, SqlType b) => a == null ? b : b == null ? a : (b.Rank > a.Rank ? b : a);

        // ---- values ----

        internal const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";

        /// <summary>A .NET value as SQLite stores it (DateTime as text, Guid as upper-case text, bool as 0/1).</summary>
        public static object ToStore(object v)
        {
            if (v == null || v is DBNull) return null;
            switch (v)
            {
                case DateTime d: return d.ToString(DateFormat, CultureInfo.InvariantCulture);
                case DateTimeOffset o: return o.DateTime.ToString(DateFormat, CultureInfo.InvariantCulture);
                case TimeSpan ts: return ts.ToString();
                case Guid g: return g.ToString("D").ToUpperInvariant();
                case bool b: return b ? 1L : 0L;
                case decimal m: return (double)m;
                case float f: return (double)f;
                case byte by: return (long)by;
                case sbyte sb: return (long)sb;
                case short s: return (long)s;
                case ushort us: return (long)us;
                case int i: return (long)i;
                case uint ui: return (long)ui;
                case char ch: return ch.ToString();
                default: return v;
            }
        }

        /// <summary>Converts a stored (or any) value to the .NET value of this type; DBNull for NULL.
        /// Throws FormatException when the value does not convert (error 245).</summary>
        public object ToClr(object v)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            var inv = CultureInfo.InvariantCulture;
            switch (Db)
            {
                case SqlDbType.BigInt: return Convert.ToInt64(Num(v), inv);
                case SqlDbType.Int: return Convert.ToInt32(Num(v), inv);
                case SqlDbType.SmallInt: return Convert.ToInt16(Num(v), inv);
                case SqlDbType.TinyInt: return Convert.ToByte(Num(v), inv);
                case SqlDbType.Bit:
                    if (v is string bs && (bs.Equals("true", StringComparison.OrdinalIgnoreCase) || bs.Equals("false", StringComparison.OrdinalIgnoreCase)))
                        return bs.Equals("true", StringComparison.OrdinalIgnoreCase);
                    return Convert.ToDouble(Num(v), inv) != 0;
                case SqlDbType.Decimal:
                    // Only the scale is applied; a value with more digits than the precision
                    // allows comes back unchanged here, where SQL Server raises an arithmetic
                    // overflow error.
                    return Math.Round(Convert.ToDecimal(Num(v), inv), Scale, MidpointRounding.AwayFromZero);
                case SqlDbType.Money: case SqlDbType.SmallMoney:
                    return Math.Round(Convert.ToDecimal(Num(v), inv), 4, MidpointRounding.AwayFromZero);
                case SqlDbType.Float: return Convert.ToDouble(Num(v), inv);
                case SqlDbType.Real: return Convert.ToSingle(Num(v), inv);
                case SqlDbType.DateTime: case SqlDbType.SmallDateTime: case SqlDbType.Date: case SqlDbType.DateTime2:
                {
                    DateTime d = ParseDate(v);
                    return Db == SqlDbType.Date ? d.Date : d;
                }
                case SqlDbType.Time: return v is TimeSpan ? v : TimeSpan.Parse(v.ToString(), inv);
                case SqlDbType.UniqueIdentifier:
                    return v is Guid ? v : v is byte[] gb ? new Guid(gb) : Guid.Parse(v.ToString());
                case SqlDbType.Binary: case SqlDbType.VarBinary: case SqlDbType.Image: case SqlDbType.Timestamp:
                    if (v is byte[]) return v;
                    if (v is string bt) return System.Text.Encoding.Default.GetBytes(bt);
                    if (v is long bl) { var b = BitConverter.GetBytes(bl); Array.Reverse(b); return b; }
                    return v;
                default:
                {
                    string str = v is string ss ? ss : v is double dd ? dd.ToString("R", inv) : v is DateTime dt ? dt.ToString(DateFormat, inv) :
                        v is byte[] bb ? System.Text.Encoding.Default.GetString(bb) : v is bool bo ? (bo ? "1" : "0") : Convert.ToString(v, inv);
                    if ((Db == SqlDbType.Char || Db == SqlDbType.NChar) && Size > 0 && str.Length < Size) str = str.PadRight(Size);
                    return str;
                }
            }
        }

        static object Num(object v)
        {
            if (v is string s)
            {
                s = s.Trim();
                double d;
                if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d))
                    return s.IndexOfAny(new[] { '.', 'e', 'E' }) < 0 && long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out var l) ? (object)l : d;
                throw new FormatException("Conversion failed when converting the varchar value '" + s + "' to a number.");
            }
            if (v is bool b) return b ? 1L : 0L;
            if (v is DateTime) throw new FormatException("Conversion of a datetime to a number is not allowed.");
            return v;
        }

        public static DateTime ParseDate(object v)
        {
            if (v is DateTime d) return d;
            // Numbers are read as days after the base date for every date type here, while SQL
            // Server allows number conversion only to datetime and smalldatetime and refuses it
            // for date and datetime2.
            if (v is long || v is double) return new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v, CultureInfo.InvariantCulture));
            string s = v.ToString().Trim();
            string[] formats = { DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyy-MM-ddTHH:mm:ss",
                                 "yyyy-MM-ddTHH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.fffffff", "yyyy-MM-ddTHH:mm:ss.fffffff", "dd.MM.yyyy", "dd.MM.yyyy HH:mm:ss" };
            DateTime r;
            if (DateTime.TryParseExact(s, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, out r)) return r;
            if (DateTime.TryParse(s, CultureInfo.InvariantCulture, DateTimeStyles.None, out r)) return r;
            throw new FormatException("Conversion failed when converting date and/or time from character string.");
        }
    }
}
