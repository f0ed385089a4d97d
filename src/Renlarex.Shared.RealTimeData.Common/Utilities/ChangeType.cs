/*
 * Five change kinds numbered implicitly: Edit 0, Add 1, Delete 2, CheckIn 3, Undo 4.
 */
namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public enum ChangeType
    {
        Edit,
        Add,
        Delete,
        CheckIn,
        Undo
    }
}
