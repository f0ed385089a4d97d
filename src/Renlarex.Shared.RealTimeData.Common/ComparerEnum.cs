/*
 * Names five comparisons, numbered zero (greater-than) to four (less-than).
 */
namespace Renlarex.Shared.RealTimeData.Common
{
    public enum ComparerEnum
    {
        CompareGreaterThan = 0,
        CompareGreaterEqual = 1,
        CompareEqual = 2,
        CompareLessEqual = 3,
        CompareLessThan = 4
    }
}
