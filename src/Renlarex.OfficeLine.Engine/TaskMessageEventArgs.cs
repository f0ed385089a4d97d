using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a Information event.
    /// </summary>
    public class TaskMessageEventArgs : EventArgs
    {

        #region private variables
        private string _prompt = string.Empty;
        private TaskMessageStyle _style;
        private int _code;
        /// <summary>
        /// Writable so the receiving handler can return the user's answer through the same args
        /// object.
        /// </summary>
        private TaskMessageAnswer _answer;
        #endregion

        #region properties
        /// <summary>
        /// Message information.
        /// </summary>
        public string Prompt { get { return _prompt; } }
        /// <summary>
        /// Answer from the interface.
        /// </summary>
        public TaskMessageAnswer Answer { get { return _answer; } set { _answer = value; } }
        /// <summary>
        /// Information nature.
        /// </summary>
        public TaskMessageStyle Style { get { return _style; } }
        /// <summary>
        /// Information identification code (if present, otherwise 0).
        /// </summary>
        public int Code { get { return _code; } }
        #endregion

        /// <summary>
        /// Ctor 1 to announce only style and string.
        /// </summary>
        public TaskMessageEventArgs(TaskMessageStyle style, string prompt)
            : this(style, prompt, 0)
        {
        }

        /// <summary>
        /// Ctor 2 for aditional announcement of an information code.
        /// </summary>
        public TaskMessageEventArgs(TaskMessageStyle style, string prompt, int code)
        {
            _style = style;
            _prompt = prompt;
            // Code 0 is what the two-argument constructor passes, meaning no identification code.
            _code = code;
        }

        public TaskMessageEventArgs(TaskMessageStyle style, string prompt, TaskMessageAnswer answer)
            : this(style, prompt)
        {
            // This overload chains through the code-less constructor, so Code stays 0.
            _answer = answer;
        }
    }
}
