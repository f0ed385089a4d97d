/*
 * Evaluator exception whose message puts the quoted expression through the
 * EvaluatorExceptionFormat resource and adds the AtPosition resource text and the position number,
 * which is also passed to the base.
 */
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorParseException : EvaluatorException
    {
        #region methods

        public EvaluatorParseException(string expression, int wrongCharacterPosition)
            : base(Resources.EvaluatorExceptionFormat("\"" + expression + "\"") + ", " + Resources.AtPosition + ": " + wrongCharacterPosition, wrongCharacterPosition)
        {

        }

        #endregion
    }
}
