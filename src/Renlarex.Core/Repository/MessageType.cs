/*
 * Message kinds Info, Error and Warning, valued zero, one and two.
 */
namespace Renlarex.Core.Repository
{
    public enum MessageType
    {
        Info,
        Error,
        Warning
    }
}
