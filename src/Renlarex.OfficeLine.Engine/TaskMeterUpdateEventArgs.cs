using System;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// EventArgs passed along when a task sends a MeterUpdate event.
    /// </summary>
    public class TaskMeterUpdateEventArgs : EventArgs
    {
        #region private variables
        /// <summary>
        /// Writable so a MeterUpdate handler can set it and the raising task can read it after the
        /// event returns.
        /// </summary>
        private bool _cancel;
        // aktueller Fortschritt der Tasks
        private readonly int _currentStep;
        #endregion

        #region properties


        /// <summary>
        /// With 'cancel' you can tell the task to cancel itself once.
        /// </summary>
        public bool Cancel { get { return _cancel; } set { _cancel = value; } }
        /// <summary>
        /// Current steps
        /// </summary>
        /// <returns>Latest MeterUpdate-message</returns>
        public int CurrentStep { get { return _currentStep; } }
        #endregion

        /// <summary>
        /// Ctor without values.
        /// </summary>
        /// <returns>a ready-to-use TaskMeterEventArgs object</returns>
        public TaskMeterUpdateEventArgs()
        {
        }

        /// <summary>
        /// Ctor sets the CurrentStep property.
        /// </summary>
        /// <param name="currentStep">Actual step</param>
        /// <returns>a ready-to-use TaskMeterEventArgs object</returns>
        public TaskMeterUpdateEventArgs(int currentStep)
        {
            // The parameterless constructor leaves CurrentStep at 0, as PeriodenanlageTask uses it
            // for each step.
            _currentStep = currentStep;
        }

        /// <summary>
        /// Ctor sets the CurrentStep property and Cancel.
        /// </summary>
        /// <param name="currentStep">Actual step</param>
        /// <param name="cancel">true to cancel the meter after leaving the EventHandler.</param>
        /// <returns>a ready-to-use TaskMeterEventArgs object</returns>
        public TaskMeterUpdateEventArgs(int currentStep, bool cancel)
        {
            _currentStep = currentStep;
            // Pre-set Cancel only starts the value; a handler may still overwrite it before the
            // task reads it.
            _cancel = cancel;
        }
    }
}
