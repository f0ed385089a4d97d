/*
 * Evaluator exception built from quoted info text formatted by the EvaluatorExceptionFormat
 * resource, with the character position given to the base constructor rather than added to the
 * message.
 */
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorInvalidCastException : EvaluatorException
    {
        #region methods

        public EvaluatorInvalidCastException(int wrongCharacterPosition, string infoText)
            : base(Resources.EvaluatorExceptionFormat("\"" + infoText + "\"") , wrongCharacterPosition)
        {
        }

        #endregion
    }
}
