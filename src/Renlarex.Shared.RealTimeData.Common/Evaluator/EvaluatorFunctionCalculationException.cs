/*
 * Evaluator exception whose message passes the quoted expression through the
 * EvaluatorExceptionFormat resource and then appends ", ", the AtPosition resource text, ": " and
 * the position; the position is also handed to the base constructor.
 */
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorFunctionCalculationException : EvaluatorException
    {
        #region methods

        public EvaluatorFunctionCalculationException(string expression, int wrongCharacterPosition)
            : base(
                Resources.EvaluatorExceptionFormat("\"" + expression + "\"") + ", " + Resources.AtPosition + ": " +
                wrongCharacterPosition, wrongCharacterPosition)
        {
        }

        #endregion
    }
}
