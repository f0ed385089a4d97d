/*
 * Reports a failed command and carries the command text, a connection description and an optional
 * reason alongside the inner exception. These three fields go through binary serialization under
 * their field names. Message appends each one that is present to the base message, each on its own
 * line.
 */
using System;
using System.Runtime.Serialization;
using System.Security.Permissions;
using System.Text;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data
{
    [Serializable]
    public class CommandExecutionException : DataAccessException
    {
        private readonly string _commandText;
        private readonly string _connectionInfo;
        private readonly string _errorReason;

        public CommandExecutionException()
            : base(Resources.CommandExecutionException)
        {
        }

        public CommandExecutionException(string message)
            : base(message)
        {
        }

        public CommandExecutionException(string message, Exception innerException)
            : base(message, innerException)
        {
        }

        /// <summary>
        /// No reason is set here, so Message shows only the inner error, the command text and the
        /// connection info.
        /// </summary>
        public CommandExecutionException(string commandText, string connectionInfo, Exception innerException)
            :base(Resources.CommandExecutionException, innerException)
        {
            _commandText = commandText;
            _connectionInfo = connectionInfo;
        }

        public CommandExecutionException(string commandText, string connectionInfo, string reason, Exception innerException)
            : base(Resources.CommandExecutionException, innerException)
        {
            _commandText = commandText;
            _connectionInfo = connectionInfo;
            _errorReason = reason;
        }

        /// <summary>
        /// Reads the same three keys that GetObjectData writes; GetString throws if the stream
        /// lacks any of them.
        /// </summary>
        protected CommandExecutionException(SerializationInfo info, StreamingContext context)
            : base(info, context)
        {
            if (info == null) throw DataExceptionManager.ArgumentNull("info");

            // Deserialize the private field
            _commandText = info.GetString("_commandText");
            _connectionInfo = info.GetString("_connectionInfo");
            _errorReason = info.GetString("_errorReason");
        }

        /// <summary>
        /// Writes the three fields before the base data. The key names must match those read by the
        /// deserialization constructor.
        /// </summary>
        [SecurityPermission(SecurityAction.Demand, SerializationFormatter = true)]
        public override void GetObjectData(SerializationInfo info, StreamingContext context)
        {
            if (info == null) throw DataExceptionManager.ArgumentNull("info");

            // Set the private field
            info.AddValue("_commandText", _commandText);
            info.AddValue("_connectionInfo", _connectionInfo);
            info.AddValue("_errorReason", _errorReason);
            base.GetObjectData(info, context);
        }

        /// <summary>
        /// The order is base message, inner exception message, reason, command text and connection
        /// info, and null or empty parts are skipped. For example, an inner error plus command text
        /// give three lines: the base message, the formatted inner message and the formatted
        /// command text.
        /// </summary>
        public override string Message
        {
            get
            {
                var builder = new StringBuilder(base.Message);

                if (InnerException != null)
                {
                    builder.Append(Environment.NewLine);
                    builder.Append(Resources.CommandExceptionErrorFormat(InnerException.Message));
                }

                if (string.IsNullOrEmpty(_errorReason) == false)
                {
                    builder.Append(Environment.NewLine);
                    builder.Append(Resources.CommandExceptionErrorFormat(_errorReason));
                }

                if (string.IsNullOrEmpty(_commandText) == false)
                {
                    builder.Append(Environment.NewLine);
                    builder.Append(Resources.CommandExceptionCommandTextFormat(_commandText));
                }

                if (string.IsNullOrEmpty(_connectionInfo) == false)
                {
                    builder.Append(Environment.NewLine);
                    builder.Append(Resources.CommandDeviceInfoFormat(_connectionInfo));
                }

                return builder.ToString();
            }
        }
    }
}
