/*
 * Exception for assembly version failures, carrying error number 1100 from each non-serialization
 * constructor; OfficeLineException turns that number into HResult and logs the exception.
 */
using System;
using System.Runtime.Serialization;
using Renlarex.OfficeLine.Shared.Properties;
using Renlarex.OfficeLine.Shared;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Shared
{
  [Serializable]
    public class AssemblyVersionException : OfficeLineException
    {
        public AssemblyVersionException()
            : base(1100)
        { }

        public AssemblyVersionException(string message)
            : base(1100, message)
        { }

        public AssemblyVersionException(string message, System.Exception innerException)
            : base(1100, message, innerException)
        { }

        /// <summary>
        /// Deserialization path: no error number is passed, so HResult comes from the serialized
        /// data.
        /// </summary>
        protected AssemblyVersionException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        { }
    }
}
