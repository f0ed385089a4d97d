using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a StatusIdle event.
    /// </summary>
    public class TaskStatusIdleEventArgs : EventArgs
    {
        #region private variables
        /// <summary>
        /// Starts false; only a StatusIdle handler setting it to true asks the task to stop.
        /// </summary>
        private bool _cancel;
        #endregion

        #region properties
        /// <summary>
        /// With property Cancel the EventHandler can tell a task to shut down.
        /// </summary>
        public bool Cancel { get { return _cancel; } set { _cancel = value; } }
        #endregion

        /// <summary>
        /// Ctor sets initializes the Cancel-property with false by default.
        /// </summary>
        /// <returns>A ready-to-use TaskStatusIdleEventArgs object.</returns>
        public TaskStatusIdleEventArgs()
        {
        }
    }
}
