/*
 * Writes strings and BitVector32 values in the layout FastBinaryReader expects. GetWriter and
 * AddToInfo let the output be collected in memory and stored in a SerializationInfo under the
 * "data" key.
 */
using System.Collections.Specialized;
using System.IO;
using System.Runtime.Serialization;

namespace Renlarex.Core.Serialization
{
    public class FastBinaryWriter : BinaryWriter
    {
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public FastBinaryWriter(Stream stream) : base(stream) { }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static FastBinaryWriter GetWriter()
        {
            // 1024 is only the initial capacity; the stream grows as needed.
            return new FastBinaryWriter(new MemoryStream(1024));
        }

        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public void AddToInfo(SerializationInfo info)
        {
            // ToArray copies the whole stream content regardless of the current position; a writer
            // built on any other stream type fails here with InvalidCastException.
            var buffer = ((MemoryStream)BaseStream).ToArray();
            info.AddValue("data", buffer, typeof(byte[]));
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public void Write(BitVector32 value)
        {
            Write(value.Data);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public override void Write(string value)
        {
            // Distinct one-byte markers keep null and "" apart on a round trip; only non-empty
            // text is followed by the base length-prefixed encoding.
            if (value == null)
            {
                Write((byte)FastSerializationTypeCode.NullType);
                return;
            }

            if (value.Length == 0)
            {
                Write((byte)FastSerializationTypeCode.EmptyString);
                return;
            }

            Write((byte)FastSerializationTypeCode.StringType);
            base.Write(value);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    }
}
