/*
 * Renders one log entry by calling each parsed handler in list order and passing each handler's
 * text to the write callback, so the output pieces arrive in pattern order.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Diagnostics
{
    public class PatternMessageWriter
    {
        public PatternMessageWriter(IList<Func<LogInfoProvider, string>> handlers)
        {
            _handlers = handlers;
        }

        public void Write(LogInfoProvider logInfo, Action<string> write)
        {
            foreach (Func<LogInfoProvider, string> handler in _handlers)
            {
                write(handler(logInfo));
            }
        }

        private IList<Func<LogInfoProvider, string>> _handlers;
    }
}
