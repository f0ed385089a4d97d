/*
 * Arguments for TaskWorker.WorkerSpinUp; they carry no data, so one shared Empty instance is used.
 */
using System;

namespace Renlarex.Core.Tools
{
    public class TaskWorkerSpinUpEventArgs : EventArgs
    {
        internal TaskWorkerSpinUpEventArgs()
        { }

        internal static readonly TaskWorkerSpinUpEventArgs Empty = new TaskWorkerSpinUpEventArgs();
    }
}
