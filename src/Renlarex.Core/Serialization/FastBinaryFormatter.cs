using System;
using System.IO;
using System.Runtime.Serialization;

namespace Renlarex.Core.Serialization
{
    /// <summary> FastBinarySerializable implementation of <see cref="IFormatter"/>. </summary>
    /// <remarks>
    /// <para> Only objects implementing <see cref="IFastBinarySerializable"/> are supported. </para>
    /// <para> Note that the resulting serialized stream isn't compatible with the
    ///     BinaryFormatter class. </para>
    /// </remarks>
    public class FastBinaryFormatter : IFormatter
    {
        /// <summary> Type of the class to deserialize. </summary>
        private readonly Type _baseType;
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> Constructor. </summary>
        public FastBinaryFormatter()
        {
            Context = new StreamingContext(StreamingContextStates.All);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> Constructor. </summary>
        /// <param name="baseType"> Type of the class to deserialize. </param>
        public FastBinaryFormatter(Type baseType)
        {
            Context = new StreamingContext(StreamingContextStates.All);
            _baseType = baseType;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> Deserializes the data on the provided stream and reconstitutes the
        ///     graph of objects. </summary>
        /// <param name="serializationStream"> The stream that contains the data to
        ///     deserialize. </param>
        /// <returns> The top object of the deserialized graph. </returns>
        public object Deserialize(Stream serializationStream)
        {
            var retVal = Activator.CreateInstance(_baseType) as IFastBinarySerializable;

            if (retVal == null)
                throw new ArgumentException();

            var reader = new FastBinaryReader(serializationStream);
            retVal.ReadFrom(reader);

            return retVal;
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> Serializes an object, or graph of objects with the given root to the
        ///     provided stream. </summary>
        /// <param name="serializationStream"> The stream where the formatter puts the
        ///     serialized data. This stream can reference a variety of backing
        ///     stores (such as files, network, memory, and so on). </param>
        /// <param name="graph"> The object or root of the object graph to serialize. </param>
        public void Serialize(Stream serializationStream, object graph)
        {
            if (!(graph is IFastBinarySerializable retVal))
                throw new ArgumentException();

            var writer = new FastBinaryWriter(serializationStream);
            retVal.WriteTo(writer);
        }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> getter/setter of <see cref="ISurrogateSelector"/> </summary>
        public ISurrogateSelector SurrogateSelector { get; set; }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> getter/setter of <see cref="SerializationBinder"/> </summary>
        public SerializationBinder Binder { get; set; }
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
        /// <summary> getter/setter of <see cref="StreamingContext"/> </summary>
        public StreamingContext Context { get; set; }        
        //:::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::::
    }
}
