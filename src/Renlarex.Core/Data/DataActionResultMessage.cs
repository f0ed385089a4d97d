namespace Renlarex.Core.Data
{
    using System;

    /// <summary>
    /// Indicates additional details about a <see cref="DataActionResult" />.
    /// </summary>
    [Serializable]
    public class DataActionResultMessage
    {
        /// <summary>
        /// Gets or sets the severity of the message.
        /// </summary>
        /// <value>The severity.</value>
        public DataActionResultMessageSeverity Severity { get; set; }

        /// <summary>
        /// Gets or sets the context if the message.
        /// </summary>
        /// <value>The message context.</value>
        public string Context { get; set; }

        /// <summary>
        /// Depending on the client support capabilities, contains a generic message and instructions that can be displayed to the user.
        /// </summary>
        /// <value>The message.</value>
        public string Message { get; set; }

        /// <summary>
        /// Depending on the client support capabilities, contains technical information that may be useful for a technical user.
        /// </summary>
        /// <value>The detail.</value>
        public string Detail { get; set; }

        /// <summary>
        /// Post processors can use this field to specify a code that uniquely identifies a message, which would still be language independent
        /// (unlike the Message property).
        /// </summary>
        /// <value>The message code.</value>
        public string MessageCode { get; set; }

        /// <summary>
        /// Gets or sets the stack trace.
        /// </summary>
        /// <value>The stack trace.</value>
        public string StackTrace { get; set; }
    }
}
