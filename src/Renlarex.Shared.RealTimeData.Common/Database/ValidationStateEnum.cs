/*
 * A two-valued validation state where Ok is zero and Fail is one.
 */
namespace Renlarex.Shared.RealTimeData.Common.Database
{
    public enum ValidationStateEnum
    {
        Ok = 0,
        Fail = 1
    }
}
