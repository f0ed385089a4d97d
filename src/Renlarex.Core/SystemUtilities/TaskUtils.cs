namespace Renlarex.Core.SystemUtilities
{
    using System.Threading.Tasks;

    /// <summary>
    /// Task helpers.
    /// </summary>
    public static class TaskUtils
    {
        private static readonly Task CompletedTask = Task.FromResult(true);

        /// <summary>
        /// A task that has already run to completion.
        /// </summary>
        public static Task Empty()
        {
            return CompletedTask;
        }
    }
}
