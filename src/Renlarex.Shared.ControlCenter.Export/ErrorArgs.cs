using System;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Arguments for an Error.
    /// </summary>
    public class ErrorArgs : EventArgs
    {
        /// <summary>
        /// Initializes a new instance of the ErrorArgs class.
        /// </summary>
        /// <param name="exception">The exception.</param>
        /// <param name="critical">if set to <c>true</c> [critical].</param>
        public ErrorArgs(Exception exception, bool critical)
        {
            // Critical is true for failures that end the whole operation, as the CSV writer
            // reports it.
            Fault = exception;
            Critical = critical;
        }

        /// <summary>
        /// Gets or sets the fault.
        /// </summary>
        /// <value>
        /// The fault.
        /// </value>
        public Exception Fault { get; set; }

        /// <summary>
        /// Gets or sets a value indicating whether this <see cref="ErrorArgs"/> is critical.
        /// </summary>
        /// <value>
        ///   <c>true</c> if critical; otherwise, <c>false</c>.
        /// </value>
        public bool Critical { get; set; }
    }
}
