/*
 * Saves and loads objects either as binary through FastBinaryFormatter or as XML through the
 * objects' own IXmlSerializable methods. Each format has a Stream overload that does the work and
 * a filename overload that opens a FileStream, delegates to it and closes the file in a finally
 * block. The Stream overloads leave the caller's stream open and read or write from its current
 * position. Binary loading builds the instance from typeof(T), while XML loading either creates T
 * with its parameterless constructor or fills an instance the caller supplies.
 */
using System.Diagnostics;
using System.IO;
using System.Runtime.Serialization;
using System.Xml;
using System.Xml.Serialization;

namespace Renlarex.Core.Serialization
{
    public static class SerializationHelper
    {
        //:::::::: binary ::::::::
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveBinary(object graph, Stream stream)
        {
            Debug.Assert(graph != null);
            Debug.Assert(stream != null);

            // The parameterless formatter has no base type, so it can only serialize; graph must
            // implement IFastBinarySerializable or Serialize throws ArgumentException. The asserts
            // vanish in release builds, so null arguments reach the formatter there.
            IFormatter formatter = new FastBinaryFormatter();
            formatter.Serialize(stream, graph);
            stream.Flush();
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveBinary(object graph, string filename)
        {
            Debug.Assert(graph != null);
            Debug.Assert(!string.IsNullOrEmpty(filename));

            // FileMode.Create truncates an existing file; if serialization throws, the file is
            // still closed and keeps whatever was written before the failure.
            var fileStream = new FileStream(filename, FileMode.Create, FileAccess.Write);
            try
            {
                SaveBinary(graph, fileStream);
            }
            finally
            {
                fileStream.Flush();
                fileStream.Close();
            }
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static T LoadBinary<T>(Stream stream)
        {
            Debug.Assert(stream != null);

            // The formatter creates the result with Activator.CreateInstance(typeof(T)), so T
            // needs a public parameterless constructor, and a T that does not implement
            // IFastBinarySerializable makes Deserialize throw ArgumentException.
            IFormatter formatter = new FastBinaryFormatter(typeof(T));
            return (T)formatter.Deserialize(stream);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static T LoadBinary<T>(string filename)
        {
            Debug.Assert(!string.IsNullOrEmpty(filename));

            // FileMode.Open throws if the file is missing; the finally closes the file after the
            // result is built, and also when reading fails.
            var fileStream = new FileStream(filename, FileMode.Open, FileAccess.Read);
            try
            {
                return LoadBinary<T>(fileStream);
            }
            finally
            {
                fileStream.Close();
            }
        }
        //:::::::::: XML ::::::::::
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveXml(IXmlSerializable graph, Stream stream)
        {
            SaveXml(graph, stream, null);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveXml(IXmlSerializable graph, Stream stream, XmlWriterSettings writerSettings)
        {
            // A null writerSettings makes XmlWriter.Create use its defaults. The Flush is needed
            // because XmlWriter buffers output, and the writer is not disposed, so the stream
            // stays open.
            var xmlWriter = XmlWriter.Create(stream, writerSettings);
            graph.WriteXml(xmlWriter);
            xmlWriter.Flush();
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveXml(IXmlSerializable graph, string filename)
        {
            SaveXml(graph, filename, null);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void SaveXml(IXmlSerializable graph, string filename, XmlWriterSettings writerSettings)
        {
            var fileStream = new FileStream(filename, FileMode.Create, FileAccess.Write);
            try
            {
                SaveXml(graph, fileStream, writerSettings);
            }
            finally
            {
                fileStream.Close();
            }
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        private static readonly XmlReaderSettings DefaultXmlReaderSettings = new XmlReaderSettings
        {
            IgnoreComments = true,
            IgnoreProcessingInstructions = true,
            IgnoreWhitespace = true
        };
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static T LoadXml<T>(Stream stream) where T : IXmlSerializable
        {
            // T is created through its parameterless constructor, throwing MissingMethodException
            // when it has none, and ReadXml then fills it.
            T graph = System.Activator.CreateInstance<T>();
            LoadXml(stream, graph);
            return graph;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void LoadXml(Stream stream, IXmlSerializable graph)
        {
            // With DefaultXmlReaderSettings, ReadXml never sees comment, processing-instruction or
            // whitespace nodes; that one shared settings instance serves every call.
            var xmlReader = XmlReader.Create(stream, DefaultXmlReaderSettings);            
            graph.ReadXml(xmlReader);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static T LoadXml<T>(string filename) where T : IXmlSerializable
        {
            var fileStream = new FileStream(filename, FileMode.Open, FileAccess.Read);
            try
            {
                return LoadXml<T>(fileStream);
            }
            finally
            {
                fileStream.Close();
            }
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        public static void LoadXml(string filename, IXmlSerializable graph)
        {
            var fileStream = new FileStream(filename, FileMode.Open, FileAccess.Read);
            try
            {
                LoadXml(fileStream, graph);
            }
            finally
            {
                fileStream.Close();
            }
        }
    }
}
