using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a MeterInit event.
    /// </summary>
    public class TaskMeterInitEventArgs : EventArgs
    {
        #region private variables

        // maximum value of steps
        // e.g. MaxSteps=80: actual value is .../80 steps
        private int _maxSteps;
        /// <summary>
        /// Initialised empty, but the constructor overwrites it with the argument, which may be
        /// null.
        /// </summary>
        private string _message = string.Empty;
        #endregion

        #region propertie

        /// <summary>
        /// Message of the meter describes current progress
        /// </summary>
        public string Message { get { return _message; } }
        /// <summary>
        /// Maximum steps (analog to a progress bar you can make with .NET)
        /// </summary>
        public int MaxSteps { get { return _maxSteps; } }
        #endregion

        /// <summary>
        /// Ctor sets the Message and MaxSteps properties.
        /// </summary>
        /// <param name="message">Message value</param>
        /// <param name="maxSteps">MaxSteps value</param>
        /// <returns>a ready-to-use TaskMeterEventArgs object</returns>
        public TaskMeterInitEventArgs(string message, int maxSteps)
        {
            _message = message;
            // Not range-checked; zero or a negative count is passed on to the handler unchanged.
            _maxSteps = maxSteps;
        }
    }
}
