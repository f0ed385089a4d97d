using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a GetValue event.
    /// </summary>
    public class TaskGetValueEventArgs : EventArgs
    {
        #region private variables
        private object _value;
        private string _prompt = string.Empty;
        private string _name = string.Empty;
        /// <summary>
        /// Starts true, so if no handler is attached or a handler does not clear it, the request
        /// counts as cancelled.
        /// </summary>
        private bool _cancel = true;
        #endregion

        #region properties
        /// <summary>
        /// Message information/prompt.
        /// </summary>
        public string Prompt { get { return _prompt; } }
        /// <summary>
        /// Name of the requested value.
        /// </summary>
        public string Name { get { return _name; } }
        /// <summary>
        /// Value.
        /// </summary>
        public object Value { get { return _value; } set { _value = value; } }
        /// <summary>
        /// Flag to cancel the requesting event.
        /// </summary>
        public bool Cancel { get { return _cancel; } set { _cancel = value; } }
        #endregion

        /// <summary>
        /// Ctor sets name, prompt and value.
        /// </summary>
        public TaskGetValueEventArgs(string name, string prompt, object value)
        {
            _name = name;
            _prompt = prompt;
            // The passed value is the starting value; a handler replaces it through the Value
            // setter.
            _value = value;
        }
    }
}
