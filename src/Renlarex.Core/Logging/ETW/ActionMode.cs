/*
 * Lists four actions, Start, Edit, Stop and Close, valued zero to three in order.
 */
namespace Renlarex.Core.Logging.ETW
{
    public enum ActionMode 
    { 
        Start,
        Edit,
        Stop,
        Close
    };
}
