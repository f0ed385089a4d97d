/*
 * An exception type whose constructors all require a message, optionally wrapping the exception
 * that caused it.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    public class MacroException : Exception
    {
        public MacroException(String message)
            : base(message)
        {
        }

        public MacroException(String message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
