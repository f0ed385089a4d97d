/*
 * Arguments for TaskWorker.WorkerCooldown; they carry no data, so one shared Empty instance is
 * used.
 */
using System;

namespace Renlarex.Core.Tools
{
    public class TaskWorkerCooldownEventArgs : EventArgs
    {
        internal TaskWorkerCooldownEventArgs()
        { }

        internal static readonly TaskWorkerCooldownEventArgs Empty = new TaskWorkerCooldownEventArgs();
    }
}
