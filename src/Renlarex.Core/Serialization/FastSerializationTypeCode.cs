/*
 * One-byte type markers: NullType and NullValue share zero, StringType is one and EmptyString is
 * two.
 */
namespace Renlarex.Core.Serialization
{
    internal enum FastSerializationTypeCode : byte
    {
        NullType    = 0x00,
        NullValue   = NullType,
        StringType  = 0x01,
        EmptyString = 0x02
    }

}
