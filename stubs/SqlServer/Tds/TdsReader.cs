// Stand-in for Microsoft SQL Server: reads the requests SqlClient sends (LOGIN7, SQL batch, RPC with typed
// parameters, transaction-manager requests).
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Numerics;
using System.Text;
using SqlServerStandIn.Engine;

namespace SqlServerStandIn.Tds
{
    /// <summary>
    /// Parses a request payload held in memory through a public Position cursor that every read
    /// advances, and each read first checks that enough bytes remain or throws
    /// InvalidDataException. Login7 works on a whole LOGIN7 message by fixed offsets. For an RPC,
    /// the reads follow the message layout: SkipAllHeaders, then RpcName, then RpcParameters, which
    /// decodes each parameter's type info and value into a Parameter.
    /// </summary>
    internal sealed class TdsReader
    {
        private readonly byte[] _data;
        public int Position;

        public TdsReader(byte[] data) { _data = data; }

        public bool AtEnd { get { return Position >= _data.Length; } }

        private void Need(int n)
        {
            if (Position + n > _data.Length) throw new InvalidDataException("request ends early");
        }

        public byte Byte() { Need(1); return _data[Position++]; }
        public ushort UShort() { Need(2); var v = BitConverter.ToUInt16(_data, Position); Position += 2; return v; }
        public int Int() { Need(4); var v = BitConverter.ToInt32(_data, Position); Position += 4; return v; }
        public long Long() { Need(8); var v = BitConverter.ToInt64(_data, Position); Position += 8; return v; }
        public byte[] Bytes(int n) { Need(n); var b = new byte[n]; Array.Copy(_data, Position, b, 0, n); Position += n; return b; }
        public string Unicode(int chars) { return Encoding.Unicode.GetString(Bytes(chars * 2)); }
        public string BVarChar() { return Unicode(Byte()); }

        // ALL_HEADERS (TDS 7.2+) in front of a batch, an RPC or a transaction-manager request.
        public void SkipAllHeaders()
        {
            if (_data.Length - Position < 4) return;
            int total = BitConverter.ToInt32(_data, Position);
            // The header contents, including the transaction descriptor, are skipped unread,
            // whereas SQL Server reads and acts on them.
            if (total >= 4 && total <= _data.Length - Position) Position += total;
        }

        public string Rest() { return Encoding.Unicode.GetString(_data, Position, _data.Length - Position); }

        // LOGIN7: user, password, database and packet size.
        public static void Login7(byte[] d, out int packetSize, out string user, out string password, out string database)
        {
            // Only these four values are taken here; the other LOGIN7 fields, such as the TDS
            // version, option flags and an SSPI block, are ignored, whereas SQL Server acts on
            // them.
            packetSize = BitConverter.ToInt32(d, 8);
            Func<int, string> field = at =>
            {
                int offset = BitConverter.ToUInt16(d, at), length = BitConverter.ToUInt16(d, at + 2);
                return Encoding.Unicode.GetString(d, offset, length * 2);
            };
            user = field(40);
            int pwOffset = BitConverter.ToUInt16(d, 44), pwLength = BitConverter.ToUInt16(d, 46) * 2;
            var pw = new byte[pwLength];
            for (int i = 0; i < pwLength; i++)
            {
                int b = d[pwOffset + i] ^ 0xA5;
                pw[i] = (byte)(((b << 4) | (b >> 4)) & 0xFF);
            }
            password = Encoding.Unicode.GetString(pw);
            database = field(68);
        }

        // RPC: procedure name (or the well-known id) and parameters.
        public string RpcName()
        {
            int length = UShort();
            if (length != 0xFFFF) return Unicode(length);
            int id = UShort();
            return id < ProcIds.Length ? ProcIds[id] : "sp_unprepare";
        }

        private static readonly string[] ProcIds = { "", "sp_cursor", "sp_cursoropen", "sp_cursorprepare", "sp_cursorexecute",
            "sp_cursorprepexec", "sp_cursorunprepare", "sp_cursorfetch", "sp_cursoroption", "sp_cursorclose", "sp_executesql",
            "sp_prepare", "sp_execute", "sp_prepexec", "sp_prepexecrpc", "sp_unprepare" };

        public List<Parameter> RpcParameters()
        {
            var list = new List<Parameter>();
            while (!AtEnd)
            {
                byte first = _data[Position];
                // Any later RPCs are left unread, whereas SQL Server runs every RPC in a batch.
                if (first == 0x80 || first == 0xFF) break; // the next RPC of a batch (not sent by the callers)
                var p = new Parameter { Name = BVarChar() };
                p.IsOutput = (Byte() & 0x01) != 0;
                ReadTypeAndValue(p);
                list.Add(p);
            }
            return list;
        }

        private void ReadTypeAndValue(Parameter p)
        {
            byte code = Byte();
            p.Value = DBNull.Value;
            switch (code)
            {
                case TdsType.Int1: p.Type = SqlDbType.TinyInt; p.Value = Byte(); return;
                case TdsType.Int2: p.Type = SqlDbType.SmallInt; p.Value = (short)UShort(); return;
                case TdsType.Int4: p.Type = SqlDbType.Int; p.Value = Int(); return;
                case TdsType.Int8: p.Type = SqlDbType.BigInt; p.Value = Long(); return;
                case TdsType.Bit: p.Type = SqlDbType.Bit; p.Value = Byte() != 0; return;
                case TdsType.Flt4: p.Type = SqlDbType.Real; p.Value = BitConverter.ToSingle(Bytes(4), 0); return;
                case TdsType.Flt8: p.Type = SqlDbType.Float; p.Value = BitConverter.ToDouble(Bytes(8), 0); return;
                case TdsType.Money: p.Type = SqlDbType.Money; p.Value = FixedValue(TdsType.MoneyN, 8); return;
                case TdsType.Money4: p.Type = SqlDbType.SmallMoney; p.Value = FixedValue(TdsType.MoneyN, 4); return;
                case TdsType.DateTime: p.Type = SqlDbType.DateTime; p.Value = FixedValue(TdsType.DateTimeN, 8); return;
                case TdsType.DateTim4: p.Type = SqlDbType.SmallDateTime; p.Value = FixedValue(TdsType.DateTimeN, 4); return;
                case TdsType.IntN: case TdsType.BitN: case TdsType.FltN: case TdsType.MoneyN: case TdsType.DateTimeN:
                case TdsType.Guid:
                {
                    int max = Byte();
                    p.Type = ByteLenType(code, max);
                    p.Size = max;
                    int len = Byte();
                    if (len > 0) p.Value = FixedValue(code, len);
                    return;
                }
                case TdsType.DecimalN: case TdsType.NumericN:
                {
                    Byte();
                    p.Type = SqlDbType.Decimal;
                    p.Precision = Byte();
                    p.Scale = Byte();
                    int len = Byte();
                    if (len > 0)
                    {
                        bool positive = Byte() != 0;
                        var mag = new BigInteger(Concat(Bytes(len - 1), new byte[] { 0 }));
                        // A value beyond the range of System.Decimal makes this cast throw
                        // OverflowException, whereas SQL Server accepts every decimal up to
                        // precision 38.
                        var d = (decimal)mag / (decimal)BigInteger.Pow(10, p.Scale);
                        p.Value = positive ? d : -d;
                    }
                    return;
                }
                case TdsType.DateN:
                {
                    p.Type = SqlDbType.Date;
                    int len = Byte();
                    if (len > 0) p.Value = DateTime.MinValue.AddDays(Days());
                    return;
                }
                case TdsType.TimeN: case TdsType.DateTime2N: case TdsType.DateTimeOffsetN:
                {
                    p.Scale = Byte();
                    p.Type = code == TdsType.TimeN ? SqlDbType.Time : code == TdsType.DateTime2N ? SqlDbType.DateTime2 : SqlDbType.DateTimeOffset;
                    int len = Byte();
                    if (len == 0) return;
                    int timeLen = TdsWriter.TimeLength(p.Scale);
                    var tb = Concat(Bytes(timeLen), new byte[8 - timeLen]);
                    long ticks = BitConverter.ToInt64(tb, 0) * (long)Math.Pow(10, 7 - p.Scale);
                    if (code == TdsType.TimeN) { p.Value = new TimeSpan(ticks); return; }
                    var date = DateTime.MinValue.AddDays(Days()).AddTicks(ticks);
                    if (code == TdsType.DateTime2N) { p.Value = date; return; }
                    p.Value = new DateTimeOffset(date.AddMinutes((short)UShort()), TimeSpan.Zero).ToOffset(TimeSpan.Zero);
                    return;
                }
                case TdsType.BigVarChar: case TdsType.BigChar: case TdsType.NVarChar: case TdsType.NChar:
                case TdsType.BigVarBinary: case TdsType.BigBinary:
                {
                    int max = UShort();
                    bool chars = code != TdsType.BigVarBinary && code != TdsType.BigBinary;
                    bool unicode = code == TdsType.NVarChar || code == TdsType.NChar;
                    // The five collation bytes are skipped, so non-Unicode text is always decoded
                    // with TdsWriter.Ansi, whereas SQL Server uses the code page of the collation
                    // that was sent.
                    if (chars) Bytes(5);
                    p.Type = code == TdsType.BigVarChar ? SqlDbType.VarChar : code == TdsType.BigChar ? SqlDbType.Char
                        : code == TdsType.NVarChar ? SqlDbType.NVarChar : code == TdsType.NChar ? SqlDbType.NChar
                        : code == TdsType.BigVarBinary ? SqlDbType.VarBinary : SqlDbType.Binary;
                    p.Size = max == 0xFFFF ? -1 : unicode ? max / 2 : max;
                    byte[] data;
                    if (max == 0xFFFF) data = Plp();
                    else
                    {
                        int len = UShort();
                        data = len == 0xFFFF ? null : Bytes(len);
                    }
                    if (data != null) p.Value = !chars ? (object)data : unicode ? Encoding.Unicode.GetString(data) : TdsWriter.Ansi.GetString(data);
                    return;
                }
                case TdsType.Text: case TdsType.NText: case TdsType.Image:
                {
                    Int();
                    if (code != TdsType.Image) Bytes(5);
                    p.Type = code == TdsType.Text ? SqlDbType.Text : code == TdsType.NText ? SqlDbType.NText : SqlDbType.Image;
                    p.Size = -1;
                    int len = Int();
                    if (len < 0) return;
                    var data = Bytes(len);
                    p.Value = code == TdsType.Image ? (object)data : code == TdsType.NText ? Encoding.Unicode.GetString(data) : TdsWriter.Ansi.GetString(data);
                    return;
                }
                case TdsType.Xml:
                {
                    if (Byte() != 0) { BVarChar(); BVarChar(); Unicode(UShort()); }
                    p.Type = SqlDbType.Xml;
                    p.Size = -1;
                    var data = Plp();
                    if (data != null) p.Value = Encoding.Unicode.GetString(data);
                    return;
                }
                default:
                    throw new NotSupportedException("parameter type 0x" + code.ToString("X2"));
            }
        }

        private static byte[] Concat(byte[] a, byte[] b)
        {
            var r = new byte[a.Length + b.Length];
            a.CopyTo(r, 0); b.CopyTo(r, a.Length);
            return r;
        }

        private int Days()
        {
            var b = Bytes(3);
            return b[0] | (b[1] << 8) | (b[2] << 16);
        }

        // A PLP value: total length (or NULL/unknown), then chunks up to a zero-length terminator.
        private byte[] Plp()
        {
            ulong total = (ulong)Long();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true)
            {
                int chunk = Int();
                if (chunk == 0) break;
                ms.Write(Bytes(chunk), 0, chunk);
            }
            return ms.ToArray();
        }

        private static SqlDbType ByteLenType(byte code, int max)
        {
            switch (code)
            {
                case TdsType.IntN: return max == 1 ? SqlDbType.TinyInt : max == 2 ? SqlDbType.SmallInt : max == 4 ? SqlDbType.Int : SqlDbType.BigInt;
                case TdsType.BitN: return SqlDbType.Bit;
                case TdsType.FltN: return max == 4 ? SqlDbType.Real : SqlDbType.Float;
                case TdsType.MoneyN: return max == 4 ? SqlDbType.SmallMoney : SqlDbType.Money;
                case TdsType.DateTimeN: return max == 4 ? SqlDbType.SmallDateTime : SqlDbType.DateTime;
                default: return SqlDbType.UniqueIdentifier;
            }
        }

        // The value of a fixed-length or byte-length type, len bytes.
        private object FixedValue(byte code, int len)
        {
            switch (code)
            {
                case TdsType.IntN:
                    switch (len)
                    {
                        case 1: return Byte();
                        case 2: return (short)UShort();
                        case 4: return Int();
                        default: return Long();
                    }
                case TdsType.BitN: return Byte() != 0;
                case TdsType.FltN: return len == 4 ? (object)BitConverter.ToSingle(Bytes(4), 0) : BitConverter.ToDouble(Bytes(8), 0);
                case TdsType.MoneyN:
                    if (len == 4) return Int() / 10000m;
                    long high = Int(), low = (uint)Int();
                    return ((high << 32) | low) / 10000m;
                case TdsType.DateTimeN:
                    if (len == 4)
                    {
                        int days = UShort(), minutes = UShort();
                        return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(minutes);
                    }
                    int d = Int();
                    uint ticks = (uint)Int();
                    return new DateTime(1900, 1, 1).AddDays(d).AddTicks((long)(ticks / 0.3 + 0.5) * TimeSpan.TicksPerMillisecond);
                default:
                    return new Guid(Bytes(16));
            }
        }
    }
}
