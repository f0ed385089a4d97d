/*
 * A single Create method that returns a string; its content is left to implementers.
 */
namespace Renlarex.Core.Logging.ETW
{
    public interface ILogFileIndex
    {
        string Create();
    }
}
