using System.Threading.Tasks;

namespace Renlarex.Shared.Presentation.Infrastructure.Extensions
{
    /// <summary>
    /// Helpers for models that collect their async setup in
    /// <see cref="IAsyncInitializedViewModel.AsyncPostInitializeTask"/>.
    /// </summary>
    public static class AsyncInitializedViewModelExtensions
    {
        /// <summary>
        /// Returns the task the model should store after adding <paramref name="task"/>: the new
        /// task alone when nothing is pending (no task yet, or the stored one has run to
        /// completion), the stored task when there is no new one, otherwise a task that waits for
        /// both.
        /// </summary>
        public static Task GetNewAsyncPostInitializeTaskIfRequired(this IAsyncInitializedViewModel viewModel, Task task)
        {
            var current = viewModel.AsyncPostInitializeTask;

            if (task == null)
                return current;

            if (current == null || current.Status == TaskStatus.RanToCompletion)
                return task;

            return Task.WhenAll(current, task);
        }
    }
}
