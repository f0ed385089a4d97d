using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a StatusSet event.
    /// </summary>
    public class TaskStatusSetEventArgs : EventArgs
    {
        #region private variables
        private string _message = string.Empty;
        #endregion

        #region properties
        /// <summary>
        /// Status message.
        /// </summary>
        public string Message { get { return _message; } }
        #endregion

        /// <summary>
        /// Ctor sets the StatusMessage-Property.
        /// </summary>
        /// <param name="message">StatusMessage value</param>
        /// <returns>A ready-to-use TaskStatusEventArgs object.</returns>
        public TaskStatusSetEventArgs(string message)
        {
            // Overwrites the empty default, so a null argument makes Message null.
            _message = message;
        }
    }
}
