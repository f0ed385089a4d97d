// The task continuation ClientCore.InitializeAsync uses for its reporting warm-up
// (LogErrorAndContinue); no part of the tree holds it.
using System;
using System.Threading.Tasks;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal static class TaskLogging
    {
        /// <summary>
        /// Completes when the task completes; a failure of the task is logged with the info text
        /// and does not reach the awaiting caller.
        /// </summary>
        internal static async Task LogErrorAndContinue(this Task task, string info)
        {
            try
            {
                await task.ConfigureAwait(false);
            }
            catch (Exception ex)
            {
                TraceLog.Logger.LogError(ex, info);
            }
        }
    }
}
