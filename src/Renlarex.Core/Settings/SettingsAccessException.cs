using System;
using System.Globalization;
using System.Runtime.Serialization;
using System.Security.Permissions;

namespace Renlarex.Core.Settings
{
    /// <summary>
    /// Exception indicating access errors while accessing setting's files or the registry.
    /// </summary>
    [Serializable]
    public class SettingsAccessException : Exception
    {
        /// <summary>
        /// The message argument of the constructors is kept here and never becomes base.Message.
        /// base.Message always holds the resource text, and the Message override appends the reason
        /// to it.
        /// </summary>
        private readonly string _reason;

        /// <summary>
        /// Zero means "no code". The Message override omits the error-code line when this is 0.
        /// </summary>
        private readonly int _errorCode;

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class.
        /// </summary>
        public SettingsAccessException()
            : base(Properties.Resources.SettingsAccessExceptionMessageBase)
        {
        }

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class.
        /// </summary>
        /// <param name="errorCode">An error code.</param>
        public SettingsAccessException(int errorCode)
            : this()
        {
            _errorCode = errorCode;
        }

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class.
        /// </summary>
        /// <param name="message">Exception reason.</param>
        public SettingsAccessException(string message)
            : this()
        {
            _reason = message;
        }

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class.
        /// </summary>
        /// <param name="message">Exception reason.</param>
        /// <param name="errorCode">An error code.</param>
        public SettingsAccessException(string message, int errorCode)
            : this()
        {
            _errorCode = errorCode;
            _reason = message;
        }

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class.
        /// </summary>
        /// <param name="message">Exception reason.</param>
        /// <param name="innerException">Inner exception.</param>
        public SettingsAccessException(string message, Exception innerException)
            : base(Properties.Resources.SettingsAccessExceptionMessageBase, innerException)
        {
            // The inner exception is passed to the base class. The message is stored as the
            // reason, as in the other constructors.
            _reason = message;
        }

        /// <summary>
        /// Initializes a new instance of the SettingsAccessException class with a specified error message 
        /// and a reference to the inner exception that is the cause of this exception.
        /// </summary>
        /// <param name="info">Serialization information.</param>
        /// <param name="context">Streaming context.</param>
        protected SettingsAccessException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null)
                throw new ArgumentNullException("info");

            // These names must match the ones written in GetObjectData. Renaming a key on either
            // side breaks deserialization of previously serialized instances.
            _reason = info.GetString("_reason");
            _errorCode = info.GetInt32("_errorCode");
        }

        /// <summary>
        /// Implements <see cref="Exception.GetObjectData"/>
        /// </summary>
        /// <param name="info"></param>
        /// <param name="context"></param>
        /// <inheritdoc cref="Exception.GetObjectData"/>
        [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null)
                throw new ArgumentNullException("info");

            // Written under the same names that the serialization constructor reads back.
            info.AddValue("_reason", _reason);
            info.AddValue("_errorCode", _errorCode);
            base.GetObjectData(info, context);
        }

        /// <summary>
        /// <see cref="Exception.Message"/>
        /// </summary>
        /// <inheritdoc cref="Exception.Message"/>
        public override string Message
        {
            get
            {
                string str = base.Message;

                // The reason line is added only for a non-empty reason. The error-code line below
                // is added only for a non-zero code.
                if (!string.IsNullOrEmpty(_reason))
                    str += Environment.NewLine + string.Format(CultureInfo.InvariantCulture, Properties.Resources.SettingsAccessExceptionMessageReason, _reason);

                if (_errorCode != 0)
                    str += Environment.NewLine + string.Format(CultureInfo.InvariantCulture, Properties.Resources.SettingsAccessExceptionMessageErrorCode, _errorCode);

                // The replacement runs over the whole composed text, so a '|' in the reason also
                // becomes a line break. For example, the reason "a|b" is shown on two lines.
                return str.Replace(@"|", Environment.NewLine);
            }
        }
    }
}
