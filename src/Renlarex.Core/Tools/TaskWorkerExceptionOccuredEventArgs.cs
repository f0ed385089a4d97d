/*
 * Arguments for TaskWorker.ExceptionOccured, carrying the failed job, which may be null, and its
 * exception; a handler sets Handled to true to stop TaskWorker from logging the exception.
 */
using System;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    public class TaskWorkerExceptionOccuredEventArgs<TJob> : EventArgs
    {
        [CanBeNull]
        public TJob Job { get; private set; }
        
        [NotNull]
        public Exception Exception { get; private set; }
        
        public bool Handled { get; set; }

        internal TaskWorkerExceptionOccuredEventArgs([CanBeNull] TJob job, [NotNull] Exception exception)
        {
            if (exception == null) 
                throw new ArgumentNullException("exception");

            Job = job;
            Exception = exception;
        }
    }
}
