/*
 * Style codes whose numbering skips 1 and 10 to 31, so Question is 32.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum TaskMessageStyle
    {
        OKOnly = 0,
        Critical = 2,
        RetryCancel = 3,
        AbortRetryIgnore = 4,
        Exclamation = 5,
        OkCancel = 6,
        YesNo = 7,
        YesNoCancel = 8,
        Information = 9,
        Question = 32
    }
}
