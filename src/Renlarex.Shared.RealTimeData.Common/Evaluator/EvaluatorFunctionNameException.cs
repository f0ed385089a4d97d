/*
 * Evaluator exception whose message is only the quoted info text run through the
 * EvaluatorExceptionFormat resource; the position is not written into the text but is passed
 * separately to the base.
 */
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorFunctionNameException : EvaluatorException
    {
        #region methods

        public EvaluatorFunctionNameException(int wrongCharacterPosition,  string infoText)
            : base(Resources.EvaluatorExceptionFormat("\"" + infoText + "\"") , wrongCharacterPosition)
        {
        }

        #endregion
    }
}
