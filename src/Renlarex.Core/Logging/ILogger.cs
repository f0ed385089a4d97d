/*
 * Logging contract with five severities, Verbose through Critical, where each takes a message
 * alone or a message with a context string. ShouldTrace reports whether a given LoggingLevel would
 * be traced.
 */
namespace Renlarex.Core.Logging
{
    public interface ILogger
    {
        void Verbose(string message);

        void Verbose(string message, string context);
        
        void Information(string message);
        
        void Information(string message, string context);

        void Warning(string message);

        void Warning(string message, string context);

        void Error(string message);

        void Error(string message, string context);

        void Critical(string message);

        void Critical(string message, string context);

        bool ShouldTrace(LoggingLevel level);
    }
}
