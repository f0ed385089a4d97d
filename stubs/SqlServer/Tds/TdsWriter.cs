// Stand-in for Microsoft SQL Server: writes the TDS 7.4 token stream of a response (results, row values,
// errors, environment changes) as SqlClient reads it.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using System.Numerics;
using System.Text;
using SqlServerStandIn.Engine;

namespace SqlServerStandIn.Tds
{
    internal sealed class TdsWriter
    {
        // Latin1_General_CI_AS: LCID 1033, ignore case/kana/width, code page 1252.
        internal static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x00 };
        internal static readonly Encoding Ansi = Encoding.GetEncoding(1252);

        internal const ushort DoneFinal = 0x00, DoneMore = 0x01, DoneError = 0x02, DoneCount = 0x10, DoneAttn = 0x20;
        internal const ushort CmdSelect = 0xC1, CmdInsert = 0xC3;

        private readonly MemoryStream _stream = new MemoryStream();
        private readonly BinaryWriter _w;

        public TdsWriter()
        {
            _w = new BinaryWriter(_stream, Encoding.Unicode);
        }

        public byte[] ToArray() { return _stream.ToArray(); }

        public void Byte(byte b) { _w.Write(b); }
        public void Bytes(byte[] b) { _w.Write(b); }
        public void Int(int v) { _w.Write(v); }

        public void BVarChar(string s)
        {
            s = s ?? "";
            if (s.Length > 255) s = s.Substring(0, 255);
            _w.Write((byte)s.Length);
            _w.Write(Encoding.Unicode.GetBytes(s));
        }

        public void UsVarChar(string s)
        {
            s = s ?? "";
            _w.Write((ushort)s.Length);
            _w.Write(Encoding.Unicode.GetBytes(s));
        }

        // A token with a ushort length in front of its data.
        private void Token(byte token, Action<TdsWriter> body)
        {
            var inner = new TdsWriter();
            body(inner);
            var data = inner.ToArray();
            _w.Write(token);
            _w.Write((ushort)data.Length);
            _w.Write(data);
        }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            Token(0xE3, t => { t.Byte(type); t.BVarChar(newValue); t.BVarChar(oldValue); });
        }

        public void EnvChange(byte type, byte[] newValue, byte[] oldValue)
        {
            Token(0xE3, t =>
            {
                t.Byte(type);
                t.Byte((byte)newValue.Length); t.Bytes(newValue);
                t.Byte((byte)oldValue.Length); t.Bytes(oldValue);
            });
        }

        public void LoginAck(uint tdsVersion)
        {
            Token(0xAD, t =>
            {
                // The interface byte, program name and version below are constants, so every
                // client sees the same server build whatever machine runs this, while SQL Server
                // sends the build it actually runs.
                t.Byte(1);
                t.Bytes(new[] { (byte)(tdsVersion >> 24), (byte)(tdsVersion >> 16), (byte)(tdsVersion >> 8), (byte)tdsVersion });
                t.BVarChar("Microsoft SQL Server");
                t.Bytes(new byte[] { 12, 0, 0x17, 0x88 }); // 12.0.6024
            });
        }

        public void Message(SqlError error, bool info)
        {
            Token(info ? (byte)0xAB : (byte)0xAA, t =>
            {
                t.Int(error.Number);
                t.Byte(error.State);
                t.Byte(error.Severity);
                t.UsVarChar(error.Message);
                // The server name is the host machine's name, the procedure name is always empty
                // and the line number is always 1, where SQL Server sends its own server name and
                // the procedure and batch line that raised the message.
                t.BVarChar(Environment.MachineName);
                t.BVarChar("");
                t.Int(1);
            });
        }

        public void Done(byte token, ushort status, ushort curCmd, long rows)
        {
            _w.Write(token);
            _w.Write(status);
            _w.Write(curCmd);
            _w.Write(rows < 0 ? 0L : rows);
        }

        public void ReturnStatus(int value)
        {
            _w.Write((byte)0x79);
            _w.Write(value);
        }

        public void ReturnValue(int ordinal, Parameter p)
        {
            _w.Write((byte)0xAC);
            _w.Write((ushort)ordinal);
            var name = p.Name ?? "";
            BVarChar(name.Length == 0 || name[0] == '@' ? name : "@" + name);
            _w.Write((byte)0x01);
            var type = TdsType.Of(p.Type, p.Size, p.Precision, p.Scale);
            _w.Write(type.UserType);
            _w.Write((ushort)0);
            TypeInfo(type);
            Value(type, p.Value);
        }

        public void ColMetadata(List<Column> columns)
        {
            _w.Write((byte)0x81);
            _w.Write((ushort)columns.Count);
            foreach (var c in columns)
            {
                var type = TdsType.OfColumn(c);
                _w.Write(type.UserType);
                int flags = c.Nullable ? 0x01 : 0;
                if (c.IsIdentity) flags |= 0x10;
                // updatability "unknown" (2) for plain columns of a base table, read-only (0) otherwise
                if (c.BaseTable != null && !c.IsIdentity && !c.IsRowVersion && c.Type != SqlDbType.Timestamp) flags |= 0x08;
                _w.Write((ushort)flags);
                TypeInfo(type);
                BVarChar(c.Name);
            }
        }

        // TABNAME and COLINFO: the base tables and, per column, its table, key/hidden state and base name.
        public void BrowseInfo(List<Column> columns)
        {
            var tables = new List<string>();
            foreach (var c in columns)
                if (c.BaseTable != null && !tables.Contains(c.BaseTable)) tables.Add(c.BaseTable);
            Token(0xA4, t =>
            {
                foreach (var table in tables)
                {
                    t.Byte(1);
                    t.UsVarChar(table);
                }
            });
            Token(0xA5, t =>
            {
                for (int i = 0; i < columns.Count; i++)
                {
                    var c = columns[i];
                    int table = c.BaseTable == null ? 0 : tables.IndexOf(c.BaseTable) + 1;
                    byte status = (byte)(table == 0 ? 0x04 : 0);
                    if (c.IsKey) status |= 0x08;
                    if (c.IsHidden) status |= 0x10;
                    bool otherName = table != 0 && c.BaseColumn != null && c.BaseColumn != c.Name;
                    if (otherName) status |= 0x20;
                    t.Byte((byte)(i + 1));
                    t.Byte((byte)table);
                    t.Byte(status);
                    if (otherName) t.BVarChar(c.BaseColumn);
                }
            });
        }

        public void Row(List<Column> columns, object[] row)
        {
            _w.Write((byte)0xD1);
            for (int i = 0; i < columns.Count; i++)
            {
                var c = columns[i];
                Value(TdsType.OfColumn(c), i < row.Length ? row[i] : null);
            }
        }

        private void TypeInfo(TdsType t)
        {
            if (t.FixedCode != 0) { _w.Write(t.FixedCode); return; }
            _w.Write(t.Code);
            switch (t.Code)
            {
                case TdsType.DateN:
                    break;
                case TdsType.TimeN: case TdsType.DateTime2N: case TdsType.DateTimeOffsetN:
                    _w.Write(t.Scale);
                    break;
                case TdsType.DecimalN:
                    _w.Write((byte)t.Length); _w.Write(t.Precision); _w.Write(t.Scale);
                    break;
                default:
                    if (t.IsShortLen)
                    {
                        _w.Write((ushort)t.Length);
                        // Every character column carries this one fixed collation, where SQL
                        // Server sends each column's own collation.
                        if (t.IsChar) _w.Write(Collation);
                    }
                    else _w.Write((byte)t.Length);
                    break;
            }
        }

        private static bool IsNull(object v) { return v == null || v is DBNull; }

        public void Value(TdsType t, object v)
        {
            if (t.FixedCode != 0)
            {
                // the value without its length byte (a NULL, which a NOT NULL column can't hold, as zero)
                if (IsNull(v)) { _w.Write(new byte[t.Length]); return; }
                var inner = new TdsWriter();
                t.FixedCode = 0;
                inner.Value(t, v);
                var bytes = inner.ToArray();
                _w.Write(bytes, 1, bytes.Length - 1);
                return;
            }
            if (t.IsShortLen)
            {
                byte[] data = IsNull(v) ? null : t.IsChar ? CharBytes(t, v) : BinaryBytes(t, v);
                if (t.Length == 0xFFFF)
                {
                    if (data == null) { _w.Write(ulong.MaxValue); return; }
                    _w.Write((ulong)data.Length);
                    if (data.Length > 0) { _w.Write(data.Length); _w.Write(data); }
                    _w.Write(0);
                    return;
                }
                if (data == null) { _w.Write((ushort)0xFFFF); return; }
                if (t.Fixed && data.Length < t.Length) Array.Resize(ref data, t.Length);
                if (data.Length > t.Length) Array.Resize(ref data, t.Length);
                _w.Write((ushort)data.Length);
                _w.Write(data);
                return;
            }
            if (IsNull(v)) { _w.Write((byte)0); return; }
            var inv = CultureInfo.InvariantCulture;
            switch (t.Code)
            {
                case TdsType.IntN:
                {
                    long l = v is bool ? ((bool)v ? 1 : 0) : Convert.ToInt64(v, inv);
                    _w.Write((byte)t.Length);
                    if (t.Length == 1) _w.Write((byte)l);
                    else if (t.Length == 2) _w.Write((short)l);
                    else if (t.Length == 4) _w.Write((int)l);
                    else _w.Write(l);
                    break;
                }
                case TdsType.BitN:
                    _w.Write((byte)1);
                    _w.Write((byte)(ToBool(v) ? 1 : 0));
                    break;
                case TdsType.FltN:
                    _w.Write((byte)t.Length);
                    if (t.Length == 4) _w.Write(Convert.ToSingle(v, inv)); else _w.Write(Convert.ToDouble(v, inv));
                    break;
                case TdsType.MoneyN:
                {
                    long m = (long)decimal.Round(Convert.ToDecimal(v, inv) * 10000m);
                    _w.Write((byte)t.Length);
                    if (t.Length == 4) _w.Write((int)m);
                    else { _w.Write((int)(m >> 32)); _w.Write((uint)m); }
                    break;
                }
                case TdsType.DecimalN:
                    DecimalValue(t, Convert.ToDecimal(v, inv));
                    break;
                case TdsType.DateTimeN:
                {
                    var d = ToDateTime(v);
                    if (t.Length == 4)
                    {
                        var minutes = (int)Math.Round(d.TimeOfDay.TotalMinutes);
                        _w.Write((byte)4);
                        _w.Write((ushort)((d.Date - new DateTime(1900, 1, 1)).Days + minutes / 1440));
                        _w.Write((ushort)(minutes % 1440));
                    }
                    else
                    {
                        long ticks = (long)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                        int days = (d.Date - new DateTime(1900, 1, 1)).Days;
                        if (ticks >= 300L * 86400) { ticks -= 300L * 86400; days++; }
                        _w.Write((byte)8);
                        _w.Write(days);
                        _w.Write((uint)ticks);
                    }
                    break;
                }
                case TdsType.DateN:
                    _w.Write((byte)3);
                    Date(ToDateTime(v));
                    break;
                case TdsType.TimeN:
                {
                    var time = v is TimeSpan ? (TimeSpan)v : TimeSpan.Parse(Convert.ToString(v, inv), inv);
                    _w.Write((byte)TimeLength(t.Scale));
                    Time(time.Ticks, t.Scale);
                    break;
                }
                case TdsType.DateTime2N:
                {
                    var d = ToDateTime(v);
                    _w.Write((byte)(TimeLength(t.Scale) + 3));
                    Time(d.TimeOfDay.Ticks, t.Scale);
                    Date(d);
                    break;
                }
                case TdsType.DateTimeOffsetN:
                {
                    var o = v is DateTimeOffset ? (DateTimeOffset)v : DateTimeOffset.Parse(Convert.ToString(v, inv), inv);
                    var utc = o.UtcDateTime;
                    _w.Write((byte)(TimeLength(t.Scale) + 5));
                    Time(utc.TimeOfDay.Ticks, t.Scale);
                    Date(utc);
                    _w.Write((short)o.Offset.TotalMinutes);
                    break;
                }
                case TdsType.Guid:
                {
                    var g = v is Guid ? (Guid)v : v is byte[] ? new Guid((byte[])v) : new Guid(Convert.ToString(v, inv));
                    _w.Write((byte)16);
                    _w.Write(g.ToByteArray());
                    break;
                }
                default:
                    throw new NotSupportedException("TDS type " + t.Code);
            }
        }

        internal static bool ToBool(object v)
        {
            if (v is bool) return (bool)v;
            var s = v as string;
            if (s != null) return s == "1" || string.Equals(s, "true", StringComparison.OrdinalIgnoreCase);
            return Convert.ToInt64(v, CultureInfo.InvariantCulture) != 0;
        }

        internal static DateTime ToDateTime(object v)
        {
            if (v is DateTime) return (DateTime)v;
            if (v is DateTimeOffset) return ((DateTimeOffset)v).DateTime;
            return DateTime.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture,
                DateTimeStyles.AllowWhiteSpaces);
        }

        internal static int TimeLength(byte scale) { return scale <= 2 ? 3 : scale <= 4 ? 4 : 5; }

        private void Time(long ticks, byte scale)
        {
            long units = ticks / (long)Math.Pow(10, 7 - scale);
            var b = BitConverter.GetBytes(units);
            _w.Write(b, 0, TimeLength(scale));
        }

        private void Date(DateTime d)
        {
            int days = (d.Date - DateTime.MinValue).Days;
            _w.Write((byte)days); _w.Write((byte)(days >> 8)); _w.Write((byte)(days >> 16));
        }

        private void DecimalValue(TdsType t, decimal d)
        {
            var bits = decimal.GetBits(d);
            int scale = (bits[3] >> 16) & 0xFF;
            var mantissa = ((BigInteger)(uint)bits[2] << 64) | ((BigInteger)(uint)bits[1] << 32) | (uint)bits[0];
            if (scale < t.Scale) mantissa *= BigInteger.Pow(10, t.Scale - scale);
            else if (scale > t.Scale)
                mantissa = BigInteger.Divide(mantissa + 5 * BigInteger.Pow(10, scale - t.Scale - 1), BigInteger.Pow(10, scale - t.Scale));
            int size = t.Length - 1;
            var mag = mantissa.ToByteArray();
            var data = new byte[size];
            // A mantissa wider than size bytes keeps only its low bytes, so a value too large for
            // the column's size goes out altered, where SQL Server raises an arithmetic overflow
            // error instead of sending it.
            Array.Copy(mag, data, Math.Min(size, mag.Length));
            _w.Write((byte)t.Length);
            _w.Write((byte)(bits[3] < 0 ? 0 : 1));
            _w.Write(data);
        }

        private static byte[] CharBytes(TdsType t, object v)
        {
            string s;
            if (v is byte[]) s = Encoding.UTF8.GetString((byte[])v);
            else if (v is DateTime) s = ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);
            else s = Convert.ToString(v, CultureInfo.InvariantCulture);
            return t.IsUnicode ? Encoding.Unicode.GetBytes(s) : Ansi.GetBytes(s);
        }

        private static byte[] BinaryBytes(TdsType t, object v)
        {
            var b = v as byte[];
            if (b != null) return b;
            if (v is Guid) return ((Guid)v).ToByteArray();
            if (v is string) return Ansi.GetBytes((string)v);
            // a row version kept as a number: 8 bytes, high byte first, as SQL Server sends it
            var l = BitConverter.GetBytes(Convert.ToInt64(v, CultureInfo.InvariantCulture));
            Array.Reverse(l);
            return l;
        }
    }
}
