/*
 * An ArgumentException for evaluator errors that can carry the offending character's position. The
 * message-only constructor leaves WrongCharacterPosition at 0.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Evaluator
{
    public class EvaluatorException : ArgumentException
    {
        private readonly int _wrongCharacterPosition;

        public EvaluatorException(string message) : base(message)
        {
        }

        public EvaluatorException(string message, int wrongCharacterPosition)
            : base(message)
        {
            _wrongCharacterPosition = wrongCharacterPosition;
        }

        public int WrongCharacterPosition
        {
            get { return _wrongCharacterPosition; }
        }
    }
}
