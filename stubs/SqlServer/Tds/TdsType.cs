// Stand-in for Microsoft SQL Server: the TDS data types, mapped from and to System.Data.SqlDbType.
using System;
using System.Data;

namespace SqlServerStandIn.Tds
{
    /// <summary>
    /// Describes a column or parameter type as TDS sends it. Of builds it from a SqlDbType, and
    /// OfColumn adds the fixed-length code for NOT NULL columns.
    /// </summary>
    internal struct TdsType
    {
        internal const byte Image = 0x22, Text = 0x23, Guid = 0x24, IntN = 0x26, DateN = 0x28, TimeN = 0x29,
            DateTime2N = 0x2A, DateTimeOffsetN = 0x2B, Int1 = 0x30, Bit = 0x32, Int2 = 0x34, Int4 = 0x38,
            DateTim4 = 0x3A, Flt4 = 0x3B, Money = 0x3C, DateTime = 0x3D, Flt8 = 0x3E, NText = 0x63,
            BitN = 0x68, DecimalN = 0x6A, NumericN = 0x6C, FltN = 0x6D, MoneyN = 0x6E, DateTimeN = 0x6F,
            Money4 = 0x7A, Int8 = 0x7F, BigVarBinary = 0xA5, BigVarChar = 0xA7, BigBinary = 0xAD, BigChar = 0xAF,
            NVarChar = 0xE7, NChar = 0xEF, Xml = 0xF1;

        public byte Code;
        public int Length;   // byte length of the type; 0xFFFF for the MAX types (PLP)
        public byte Precision, Scale;
        public uint UserType;
        public byte FixedCode; // the fixed-length form of a byte-length type, which SqlClient reads for NOT NULL columns

        // A NOT NULL column of int, bit, float, money or datetime goes out in the fixed-length form.
        public static TdsType OfColumn(Engine.Column c)
        {
            var t = Of(c.Type, c.Size, c.Precision, c.Scale);
            if (c.Nullable) return t;
            switch (t.Code)
            {
                case IntN: t.FixedCode = t.Length == 1 ? Int1 : t.Length == 2 ? Int2 : t.Length == 4 ? Int4 : Int8; break;
                case BitN: t.FixedCode = Bit; break;
                case FltN: t.FixedCode = t.Length == 4 ? Flt4 : Flt8; break;
                case MoneyN: t.FixedCode = t.Length == 4 ? Money4 : Money; break;
                case DateTimeN: t.FixedCode = t.Length == 4 ? DateTim4 : DateTime; break;
            }
            return t;
        }

        public bool IsShortLen { get { return Code >= 0xA5; } }
        public bool IsChar { get { return Code == BigVarChar || Code == BigChar || Code == NVarChar || Code == NChar; } }
        public bool IsUnicode { get { return Code == NVarChar || Code == NChar; } }
        public bool Fixed { get { return Code == BigBinary; } }

        private static TdsType Make(byte code, int length, byte precision = 0, byte scale = 0, uint userType = 0)
        {
            return new TdsType { Code = code, Length = length, Precision = precision, Scale = scale, UserType = userType };
        }

        // size: characters for the char types, bytes for binary; 0 or less (or past the limit): MAX.
        public static TdsType Of(SqlDbType type, int size, byte precision, byte scale)
        {
            switch (type)
            {
                case SqlDbType.BigInt: return Make(IntN, 8);
                case SqlDbType.Int: return Make(IntN, 4);
                case SqlDbType.SmallInt: return Make(IntN, 2);
                case SqlDbType.TinyInt: return Make(IntN, 1);
                case SqlDbType.Bit: return Make(BitN, 1);
                case SqlDbType.Float: return Make(FltN, 8);
                case SqlDbType.Real: return Make(FltN, 4);
                case SqlDbType.Money: return Make(MoneyN, 8);
                case SqlDbType.SmallMoney: return Make(MoneyN, 4);
                case SqlDbType.Decimal:
                {
                    if (precision == 0) precision = 38;
                    if (scale > precision) scale = precision;
                    return Make(DecimalN, precision <= 9 ? 5 : precision <= 19 ? 9 : precision <= 28 ? 13 : 17, precision, scale);
                }
                case SqlDbType.DateTime: return Make(DateTimeN, 8);
                case SqlDbType.SmallDateTime: return Make(DateTimeN, 4);
                case SqlDbType.Date: return Make(DateN, 3);
                case SqlDbType.Time: return Make(TimeN, 5, 0, ScaleOf(scale));
                case SqlDbType.DateTime2: return Make(DateTime2N, 8, 0, ScaleOf(scale));
                case SqlDbType.DateTimeOffset: return Make(DateTimeOffsetN, 10, 0, ScaleOf(scale));
                case SqlDbType.UniqueIdentifier: return Make(Guid, 16);
                case SqlDbType.Char: return Make(BigChar, size > 0 && size <= 8000 ? size : 8000);
                case SqlDbType.VarChar: return Make(BigVarChar, size > 0 && size <= 8000 ? size : 0xFFFF);
                // Text here and Image below go out as varchar(max) and varbinary(max), whereas SQL
                // Server reports them as its text and image types.
                case SqlDbType.Text: return Make(BigVarChar, 0xFFFF);
                case SqlDbType.NChar: return Make(NChar, size > 0 && size <= 4000 ? size * 2 : 8000);
                case SqlDbType.NVarChar: return Make(NVarChar, size > 0 && size <= 4000 ? size * 2 : 0xFFFF);
                case SqlDbType.Binary: return Make(BigBinary, size > 0 && size <= 8000 ? size : 8000);
                case SqlDbType.VarBinary: return Make(BigVarBinary, size > 0 && size <= 8000 ? size : 0xFFFF);
                case SqlDbType.Image: return Make(BigVarBinary, 0xFFFF);
                case SqlDbType.Timestamp: return Make(BigBinary, 8, 0, 0, 80);
                // Any other SqlDbType, such as Variant, becomes nvarchar(max), whereas SQL Server
                // has a separate sql_variant type.
                default: return Make(NVarChar, 0xFFFF);
            }
        }

        private static byte ScaleOf(byte scale)
        {
            // A scale of 0 becomes 7 here, whereas SQL Server keeps scale 0.
            return scale > 0 && scale <= 7 ? scale : (byte)7;
        }
    }
}
