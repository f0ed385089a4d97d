/*
 * A serializable exception type that only forwards its constructor arguments to Exception, adding
 * no fields or behaviour of its own.
 */
using System;
using System.Runtime.Serialization;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    [Serializable]
    public class EndForeachWithoutForeachException : Exception
    {
        public EndForeachWithoutForeachException()
        {
        }

        public EndForeachWithoutForeachException(string message)
            : base(message)
        {
        }

        public EndForeachWithoutForeachException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// Deserialization constructor: passing info and context to the base restores the message
        /// and inner exception when a serialized instance is rebuilt.
        /// </summary>
        protected EndForeachWithoutForeachException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
