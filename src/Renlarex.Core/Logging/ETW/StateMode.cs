/*
 * Run state of a session: None by default, then Running or Stopped.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum StateMode
    { 
        None,
        Running,
        Stopped
    };
}
