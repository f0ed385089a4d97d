/*
 * Answer codes 0 to 7, with Undefined as the zero default value.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum TaskMessageAnswer
    {
        Undefined = 0,
        Ok = 1,
        Cancel = 2,
        Abort = 3,
        Retry = 4,
        Ignore = 5,
        Yes = 6,
        No = 7
    }
}
