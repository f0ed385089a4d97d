/*
 * Exception for multi-user service failures that keeps an extra error number through
 * serialization: the protected constructor reads back the value GetObjectData stores under
 * "_number", so both names must match.
 */
using System;
using System.Runtime.Serialization;
using System.Security.Permissions;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// Raised when the multi-user service cannot be reached or refuses a request. Number carries
    /// the caller's error number, or 0.
    /// </summary>
    [Serializable]
    public class MultiUserException : Exception
    {
        private readonly int _number;

        public MultiUserException()
        {
        }

        public MultiUserException(string message)
            : base(message)
        {
        }

        public MultiUserException(string message, int number)
            : base(message)
        {
            // Only this constructor sets a number; every other one leaves Number at 0.
            _number = number;
        }

        public MultiUserException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        protected MultiUserException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            _number = info.GetInt32("_number");
        }

        public int Number
        {
            get { return _number; }
        }

        [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null)
                throw new ArgumentNullException("info");

            // Stored next to the base fields; the serialization constructor reads it with
            // GetInt32, which throws if the entry is missing.
            info.AddValue("_number", _number);
            base.GetObjectData(info, context);
        }
    }
}
