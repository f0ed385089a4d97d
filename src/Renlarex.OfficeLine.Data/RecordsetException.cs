using System;
using System.Runtime.Serialization;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Raised by <see cref="GenericRecordset"/> for a cursor or update operation that is not
    /// possible in its current state.
    /// </summary>
    [Serializable]
    public class RecordsetException : DataAccessException
    {
        public RecordsetException()
        {
        }

        public RecordsetException(string message)
            : base(message)
        {
        }

        public RecordsetException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        protected RecordsetException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
        }
    }
}
