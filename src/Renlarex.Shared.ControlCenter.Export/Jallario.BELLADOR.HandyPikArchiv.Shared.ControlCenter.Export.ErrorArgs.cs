/*
 * Carries an error's message, cause and further detail to ErrorHandler subscribers.
 */
using System;

namespace Renlarex.Shared.ControlCenter.Export
{
    public class ErrorArgs : EventArgs
    {
        #region Properties
        public string Message { get; set; }
        public string Cause { get; set; }
        public string MoreInfo { get; set; }
        #endregion
    }
}
