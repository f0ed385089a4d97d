/*
 * Declares a progress indicator: started with text and page count, updated by page, polled for
 * cancellation.
 */
namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Interface for Progress Indicator
    /// </summary>
    public interface IProgressContext
    {
        void Init(string text, int MaxPages);
        void UpdateProgress(int Page);
        void Finish();
        void Release();
        bool Canceled { get; }
    }
}
