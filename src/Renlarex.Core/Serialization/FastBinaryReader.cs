/*
 * Reads back the data FastBinaryWriter produces: each string carries a one-byte type code ahead of
 * the text, and a BitVector32 is a plain Int32. GetReader reopens the byte array that
 * FastBinaryWriter.AddToInfo stores under the "data" key.
 */
using System.Collections.Specialized;
using System.IO;
using System.Runtime.Serialization;

namespace Renlarex.Core.Serialization
{
    public class FastBinaryReader : BinaryReader
    {
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public FastBinaryReader(Stream stream) : base(stream) { }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static FastBinaryReader GetReader(SerializationInfo info)
        {
            // Reading starts at offset 0 of the stored array.
            return new FastBinaryReader(new MemoryStream((byte[])info.GetValue("data", typeof(byte[]))));
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public BitVector32 ReadBitVector32()
        {
            return new BitVector32(ReadInt32());
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public override string ReadString()
        {
            // Any code other than StringType or EmptyString, NullType included, yields null, so
            // the marker must match what FastBinaryWriter.Write(string) emitted.
            var typeCode = (FastSerializationTypeCode)ReadByte();

            if (typeCode == FastSerializationTypeCode.StringType)
                return base.ReadString();

            if (typeCode == FastSerializationTypeCode.EmptyString)
                return string.Empty;

            return null;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    }
}
