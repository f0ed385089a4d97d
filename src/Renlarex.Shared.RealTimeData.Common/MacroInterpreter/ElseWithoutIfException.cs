using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Cannot evaluate Else statement because there was no previous if statement
    /// </summary>
    public class ElseWithoutIfException : MacroException
    {
        /// <summary>
        /// Uses the ElseIfWithoutIf resource text, which also covers an Else that has no preceding
        /// If.
        /// </summary>
        public ElseWithoutIfException() : base(Resources.ElseIfWithoutIf) {}
    }
}
