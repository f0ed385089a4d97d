// Stand-in for the maker's binary serializer of data containers (SData library), which is not in
// the tree: it writes and reads a container format of its own, so rows written by a real server
// don't read.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using Renlarex.Core.Data;

namespace Renlarex.Shared.SData.Serialization
{
    /// <summary>
    /// Binary form of data containers and container sets, as exchanged in the SData container
    /// binary media type, stored in metadata cache rows and passed between processes.
    /// </summary>
    /// <remarks>
    /// Layout (all integers little endian, strings length-prefixed UTF-8 as written by
    /// <see cref="BinaryWriter"/>): the magic "DCB" and a version byte, then one element.
    /// An element is a kind byte (0 null, 1 container, 2 set) followed by its type name.
    /// A container holds its key, version stamp (each a null flag and a string), its fields
    /// (count, then name and tagged value) and its children (count, then name and element).
    /// A set holds the count of its items and the items as elements. Types not found on
    /// reading become <see cref="DataContainer"/> and <see cref="DataContainerSet{T}"/> of it.
    /// The settings argument is accepted for the callers that pass serializer settings and is
    /// not used by the binary form.
    /// </remarks>
    public class DataContainerBinarySerializer
    {
        /// <summary>
        /// ReadFromStream rejects any stream whose first three bytes differ from these before
        /// reading anything else.
        /// </summary>
        private static readonly byte[] Magic = Encoding.ASCII.GetBytes("DCB");
        /// <summary>
        /// Must match exactly on reading; raising it makes every stream written with the old number
        /// unreadable here, and the reverse.
        /// </summary>
        private const byte FormatVersion = 1;

        /// <summary>
        /// These byte values are stored in written data, so renumbering them breaks existing
        /// streams.
        /// </summary>
        private enum ElementKind : byte { Null = 0, Container = 1, Set = 2 }

        /// <summary>
        /// The numbers are stored too; a new value type needs a new number plus matching cases in
        /// both WriteValue and ReadValue.
        /// </summary>
        private enum ValueTag : byte
        {
            Null = 0, String = 1, Int32 = 2, Int64 = 3, Int16 = 4, Byte = 5, Boolean = 6, Double = 7,
            Decimal = 8, DateTime = 9, Guid = 10, Bytes = 11, Single = 12, Char = 13, TimeSpan = 14, Enum = 15
        }

        /// <summary>
        /// Data that is not an IDataContainerElement, null included, is written as a single Null
        /// kind byte and reads back as null. The writer is created with leaveOpen and never
        /// disposed, so Flush is what pushes its buffered bytes into the caller's stream.
        /// </summary>
        public void WriteToStream(object data, Stream stream, object settings = null)
        {
            if (stream == null) throw new ArgumentNullException("stream");
            var writer = new BinaryWriter(stream, new UTF8Encoding(false), true);
            writer.Write(Magic);
            writer.Write(FormatVersion);
            WriteElement(writer, data as IDataContainerElement);
            writer.Flush();
        }

        /// <summary>
        /// Reads the header and exactly one element, leaving the stream open and positioned after
        /// it. A stream shorter than three bytes fails the magic check; one cut off later fails
        /// with EndOfStreamException from BinaryReader.
        /// </summary>
        public object ReadFromStream(Stream stream, object settings = null)
        {
            if (stream == null) throw new ArgumentNullException("stream");
            var reader = new BinaryReader(stream, new UTF8Encoding(false), true);
            var magic = reader.ReadBytes(Magic.Length);
            if (!magic.SequenceEqual(Magic))
                throw new InvalidDataException("The stream holds no binary data container.");
            var version = reader.ReadByte();
            if (version != FormatVersion)
                throw new InvalidDataException("Unknown binary data container version " + version + ".");
            return ReadElement(reader);
        }

        private static void WriteElement(BinaryWriter writer, IDataContainerElement element)
        {
            // The set test comes first, so the container branch only sees elements that are not
            // sets.
            var set = element as DataContainerSet;
            var container = element as DataContainer;
            if (set != null)
            {
                writer.Write((byte)ElementKind.Set);
                writer.Write(TypeName(set.GetType()));
                // The items are copied to a list so the count written is exactly the number of
                // elements that follow.
                var items = set.Cast<IDataContainerElement>().ToList();
                writer.Write(items.Count);
                foreach (var item in items)
                    WriteElement(writer, item);
            }
            else if (container != null)
            {
                writer.Write((byte)ElementKind.Container);
                writer.Write(TypeName(container.GetType()));
                // Each string gets a null flag, so a null key and an empty key read back as
                // different values.
                WriteNullableString(writer, container.KeyValue);
                WriteNullableString(writer, container.VersionStamp);
                // An unsupported field value throws from WriteValue partway through, leaving the
                // bytes already written in the stream.
                var fields = container.FieldEntries.ToList();
                writer.Write(fields.Count);
                foreach (var field in fields)
                {
                    writer.Write(field.Key);
                    WriteValue(writer, field.Value);
                }
                var children = container.ChildEntries.ToList();
                writer.Write(children.Count);
                foreach (var child in children)
                {
                    writer.Write(child.Key);
                    WriteElement(writer, child.Value);
                }
            }
            else
                writer.Write((byte)ElementKind.Null);
        }

        /// <summary>
        /// Mirrors WriteElement and recurses once per nesting level, so the nesting depth is
        /// bounded by the call stack.
        /// </summary>
        private static object ReadElement(BinaryReader reader)
        {
            var kind = (ElementKind)reader.ReadByte();
            switch (kind)
            {
                case ElementKind.Null:
                    return null;
                case ElementKind.Set:
                {
                    // A set type name that cannot be found or instantiated here, for example one
                    // from an assembly not loaded, yields a DataContainerSet<DataContainer>.
                    var set = (DataContainerSet)Create(reader.ReadString(), typeof(DataContainerSet), typeof(DataContainerSet<DataContainer>));
                    var count = reader.ReadInt32();
                    for (var i = 0; i < count; i++)
                        ((System.Collections.IList)set).Add(ReadElement(reader));
                    return set;
                }
                case ElementKind.Container:
                {
                    var container = (DataContainer)Create(reader.ReadString(), typeof(DataContainer), typeof(DataContainer));
                    container.KeyValue = ReadNullableString(reader);
                    container.VersionStamp = ReadNullableString(reader);
                    var fieldCount = reader.ReadInt32();
                    for (var i = 0; i < fieldCount; i++)
                    {
                        var name = reader.ReadString();
                        container[name] = ReadValue(reader);
                    }
                    var childCount = reader.ReadInt32();
                    for (var i = 0; i < childCount; i++)
                    {
                        var name = reader.ReadString();
                        // A Null kind child is passed to SetChild as null.
                        container.SetChild(name, (IDataContainerElement)ReadElement(reader));
                    }
                    return container;
                }
                default:
                    // For example a kind byte of 7 ends reading with InvalidDataException.
                    throw new InvalidDataException("Unknown element kind " + (byte)kind + ".");
            }
        }

        private static void WriteValue(BinaryWriter writer, object value)
        {
            // DBNull shares the Null tag, so it reads back as plain null.
            if (value == null || value is DBNull) { writer.Write((byte)ValueTag.Null); return; }
            // Enums are handled before the switch because a boxed enum does not match the int or
            // long patterns. The value is stored as Int64, so a ulong-based enum value above
            // long.MaxValue makes Convert.ToInt64 throw OverflowException.
            if (value is Enum)
            {
                writer.Write((byte)ValueTag.Enum);
                writer.Write(TypeName(value.GetType()));
                writer.Write(Convert.ToInt64(value));
                return;
            }
            switch (value)
            {
                case string s: writer.Write((byte)ValueTag.String); writer.Write(s); break;
                case int i: writer.Write((byte)ValueTag.Int32); writer.Write(i); break;
                case long l: writer.Write((byte)ValueTag.Int64); writer.Write(l); break;
                case short sh: writer.Write((byte)ValueTag.Int16); writer.Write(sh); break;
                case byte b: writer.Write((byte)ValueTag.Byte); writer.Write(b); break;
                case bool bo: writer.Write((byte)ValueTag.Boolean); writer.Write(bo); break;
                case double d: writer.Write((byte)ValueTag.Double); writer.Write(d); break;
                case decimal m: writer.Write((byte)ValueTag.Decimal); writer.Write(m); break;
                // ToBinary keeps the DateTimeKind; a Local value is read back in the reading
                // machine's time zone.
                case DateTime dt: writer.Write((byte)ValueTag.DateTime); writer.Write(dt.ToBinary()); break;
                // A Guid is always 16 bytes, so no length is written.
                case Guid g: writer.Write((byte)ValueTag.Guid); writer.Write(g.ToByteArray()); break;
                // The Int32 length comes before the raw bytes; an empty array writes just the
                // length 0.
                case byte[] bytes: writer.Write((byte)ValueTag.Bytes); writer.Write(bytes.Length); writer.Write(bytes); break;
                case float f: writer.Write((byte)ValueTag.Single); writer.Write(f); break;
                case char c: writer.Write((byte)ValueTag.Char); writer.Write(c); break;
                // Stored as ticks, so the value round-trips exactly.
                case TimeSpan t: writer.Write((byte)ValueTag.TimeSpan); writer.Write(t.Ticks); break;
                default:
                    // Types such as ulong, sbyte or DateTimeOffset have no case and end the write
                    // here.
                    throw new NotSupportedException("A field value of type " + value.GetType().FullName + " has no binary container form.");
            }
        }

        private static object ReadValue(BinaryReader reader)
        {
            var tag = (ValueTag)reader.ReadByte();
            switch (tag)
            {
                case ValueTag.Null: return null;
                case ValueTag.String: return reader.ReadString();
                case ValueTag.Int32: return reader.ReadInt32();
                case ValueTag.Int64: return reader.ReadInt64();
                case ValueTag.Int16: return reader.ReadInt16();
                case ValueTag.Byte: return reader.ReadByte();
                case ValueTag.Boolean: return reader.ReadBoolean();
                case ValueTag.Double: return reader.ReadDouble();
                case ValueTag.Decimal: return reader.ReadDecimal();
                case ValueTag.DateTime: return DateTime.FromBinary(reader.ReadInt64());
                // At the end of the stream ReadBytes returns fewer than 16 bytes and the Guid
                // constructor throws.
                case ValueTag.Guid: return new Guid(reader.ReadBytes(16));
                // The Int32 length is read first, then that many bytes; a truncated stream returns
                // a shorter array.
                case ValueTag.Bytes: return reader.ReadBytes(reader.ReadInt32());
                case ValueTag.Single: return reader.ReadSingle();
                case ValueTag.Char: return reader.ReadChar();
                case ValueTag.TimeSpan: return new TimeSpan(reader.ReadInt64());
                case ValueTag.Enum:
                {
                    var type = FindType(reader.ReadString());
                    var raw = reader.ReadInt64();
                    // If the enum type is not found here, the caller gets the raw long, for
                    // example 3L instead of the enum member.
                    return type != null && type.IsEnum ? Enum.ToObject(type, raw) : raw;
                }
                default:
                    throw new InvalidDataException("Unknown value tag " + (byte)tag + ".");
            }
        }

        /// <summary>
        /// For example null writes the single byte 0, while "ab" writes 1, then the length prefix 2
        /// and the two UTF-8 bytes.
        /// </summary>
        private static void WriteNullableString(BinaryWriter writer, string value)
        {
            writer.Write(value != null);
            if (value != null)
                writer.Write(value);
        }

        private static string ReadNullableString(BinaryReader reader)
        {
            return reader.ReadBoolean() ? reader.ReadString() : null;
        }

        private static string TypeName(Type type)
        {
            // Only the assembly's simple name is kept, with no version, culture or key, so a name
            // written by one build can resolve in another with the same names.
            return type.FullName + ", " + type.Assembly.GetName().Name;
        }

        /// <summary>
        /// Falls back when the type is not found, does not derive from baseType, is abstract or has
        /// no public parameterless constructor.
        /// </summary>
        private static object Create(string typeName, Type baseType, Type fallback)
        {
            var type = FindType(typeName);
            if (type == null || !baseType.IsAssignableFrom(type) || type.IsAbstract || type.GetConstructor(Type.EmptyTypes) == null)
                type = fallback;
            return Activator.CreateInstance(type);
        }

        /// <summary>
        /// Type.GetType is tried first; if that fails, the full name before the first comma is
        /// looked up in each loaded assembly, the first match wins, and null means no match.
        /// </summary>
        private static Type FindType(string typeName)
        {
            var type = Type.GetType(typeName, false);
            if (type != null)
                return type;
            var fullName = typeName.Split(',')[0].Trim();
            foreach (var assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                type = assembly.GetType(fullName, false);
                if (type != null)
                    return type;
            }
            return null;
        }
    }
}
