using System;

using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// The exception that is thrown when an EndIf statement has no matching If statement.
    /// </summary>
    [Serializable]
    public class EndIfWithoutIfException : MacroException
    {
        /// <summary>
        /// Creates a new instance of the EndIfWithoutIfException class.
        /// </summary>
        public EndIfWithoutIfException()
            : base(Resources.EndIfWithoutIf)
        {
        }
    }
}
