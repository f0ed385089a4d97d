/*
 * Evaluator exception whose message passes the quoted expression through the
 * EvaluatorExceptionFormat resource and appends the position; for "1/0" at 2 the text ends with ",
 * an Position: 2". The position also goes to the base.
 */
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorDivideByZeroException : EvaluatorException
    {
        #region methods

        public EvaluatorDivideByZeroException(string expression, int wrongCharacterPosition)
            : base(Resources.EvaluatorExceptionFormat("\"" + expression + "\"") + ", an Position: " + wrongCharacterPosition, wrongCharacterPosition)
        {
        }

        #endregion
    }
}
