/*
 * Defines the exception type for a locked account, with the usual message and inner-exception
 * constructors.
 */
using System;
using System.Runtime.Serialization;

namespace Renlarex.Core.Security
{
    // This exception is thrown when an account is already locked
    [Serializable]
    public class AccountLockedException : Exception
    {
        #region Ctors and Dtors

        public AccountLockedException()
        {
        }

        public AccountLockedException(string message) : base(message)
        {
        }

        public AccountLockedException(string message, Exception innerException) : base(message, innerException)
        {
        }

        /// <summary>
        /// Used when a serialized instance is rebuilt, which the Serializable attribute calls for.
        /// </summary>
        protected AccountLockedException(SerializationInfo info, StreamingContext context) : base(info, context)
        {
        }

        #endregion
    }
}
