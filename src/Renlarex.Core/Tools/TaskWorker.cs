/*
 * Processes queued jobs one at a time on a background task. The task starts when a job is enqueued
 * and ends once the queue stays empty for the cooldown timeout; after that, the next Enqueue
 * starts a new one. A lock guards _task and _taskCooledDown so only one worker takes jobs at a
 * time, and a stopping worker re-checks the queue to pick up jobs that arrived meanwhile. Each
 * job's exception goes to ExceptionOccured and is logged unless a handler marks it handled, and
 * the loop carries on with the next job. Dispose cancels the worker and, if
 * ExecuteOutstandingTasksInDispose is set, waits for it and then runs the leftover jobs
 * synchronously.
 */
using System;
using System.Collections.Concurrent;
using System.Runtime.CompilerServices;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Logging;
using Renlarex.Core.SystemUtilities;

namespace Renlarex.Core.Tools
{
    public class TaskWorker<TJob> : IDisposable
    {
        [NotNull]
        private readonly ILogger _logger;

        [NotNull, ItemCanBeNull] 
        private readonly BlockingCollection<TJob> _jobs = new BlockingCollection<TJob>();

        [NotNull] 
        private readonly Func<TJob, Task> _callback;
        
        [NotNull] 
        private readonly CancellationTokenSource _disposeCts = new CancellationTokenSource();
     
        /// <summary>
        /// How long the worker waits for a new job before stopping. Zero, the default of the
        /// shorter constructors, makes it stop as soon as the queue is empty. The value is passed
        /// as whole milliseconds, so 1.5 seconds waits 1500 ms.
        /// </summary>
        private readonly TimeSpan _taskCooldownTimeout;

        /// <summary>
        /// WorkerAsync is stored once, so each start passes the same delegate to Task.Run.
        /// </summary>
        [NotNull] 
        private readonly Func<Task> _workerFunc;

        [CanBeNull] 
        private Task _task;
        /// <summary>
        /// True while no worker is running; read and written under _lockObj except by
        /// IsTaskCooledDown.
        /// </summary>
        private bool _taskCooledDown = true;
        private readonly object _lockObj = new object();

        public event EventHandler<TaskWorkerSpinUpEventArgs> WorkerSpinUp;
        public event EventHandler<TaskWorkerCooldownEventArgs> WorkerCooldown;

        public event EventHandler<TaskWorkerExceptionOccuredEventArgs<TJob>> ExceptionOccured;

        /// <summary>
        /// When false, Dispose only cancels, and jobs still in the queue are never run.
        /// </summary>
        public bool ExecuteOutstandingTasksInDispose { get; set; }

        /// <summary>
        /// Counts jobs not yet taken; the job currently executing is no longer in the queue.
        /// </summary>
        public bool HasPendingItemsInQueue
        {
            get { return _jobs.Count != 0; }
        }

        public bool IsTaskCooledDown
        {
            get { return _taskCooledDown; }
        }
        
        public TaskWorker([NotNull] Action<TJob> callback)
            : this(callback, null)
        {}

        public TaskWorker([NotNull] Action<TJob> callback, [CanBeNull] ILogger logger)
            : this(Wrap(callback), TimeSpan.FromSeconds(0), logger)
        {}

        public TaskWorker([NotNull] Action<TJob> callback, TimeSpan taskCooldownTimeout)
            : this(callback, taskCooldownTimeout, null)
        {}

        public TaskWorker([NotNull] Action<TJob> callback, TimeSpan taskCooldownTimeout, [CanBeNull] ILogger logger)
            : this(Wrap(callback), taskCooldownTimeout, logger)
        {}

        public TaskWorker([NotNull] Func<TJob, Task> callback)
            : this(callback, null)
        {}
        
        public TaskWorker([NotNull] Func<TJob, Task> callback, [CanBeNull] ILogger logger)
            : this(callback, TimeSpan.FromSeconds(0), logger)
        {}

        /// <summary>
        /// All public constructors end here; a null logger falls back to TraceLog.Logger.
        /// </summary>
        protected TaskWorker([NotNull] Func<TJob, Task> callback, TimeSpan taskCooldownTimeout, [CanBeNull] ILogger logger)
        {
            if (callback == null) 
                throw new ArgumentNullException("callback");
            
            _callback = callback;
            _taskCooldownTimeout = taskCooldownTimeout;
            _logger = logger ?? TraceLog.Logger;
            _workerFunc = WorkerAsync;
        }

        /// <summary>
        /// Adapts a synchronous callback: it runs on the worker thread and returns
        /// TaskUtils.Empty(), so exceptions it throws surface in ExecuteAsync like those of an
        /// asynchronous callback.
        /// </summary>
        [NotNull]
        private static Func<TJob, Task> Wrap([NotNull] Action<TJob> callback)
        {
            if (callback == null) 
                throw new ArgumentNullException("callback");

            return job =>
            {
                callback(job);
                return TaskUtils.Empty();
            };
        }
        
        public void Enqueue([CanBeNull] TJob job)
        {
            ThrowIfObjIsDisposed();

            _jobs.Add(job);
            StartTaskIfRequired();
        }

        /// <summary>
        /// Starts a worker only when the worker is not disposed, the queue has jobs and no worker
        /// is running. Passing CancellationToken.None means Task.Run does not skip the delegate, so
        /// the finally block in WorkerAsync that resets the state runs.
        /// </summary>
        private void StartTaskIfRequired()
        {
            lock (_lockObj)
            {
                if (_disposeCts.Token.IsCancellationRequested)
                    return;

                if (_jobs.Count == 0)
                    return;

                if (_taskCooledDown)
                {
                    _task = Task.Run(_workerFunc, CancellationToken.None);
                    if (_task != null)
                        _task.VoidAwaitLogError(string.Format("WorkerTask<{0}>", typeof (TJob).Name));
                    _taskCooledDown = false;
                }
            }
        }

        private async Task WorkerAsync()
        {
            try
            {
                var workerSpinUp = WorkerSpinUp;
                if (workerSpinUp != null)
                    workerSpinUp(this, TaskWorkerSpinUpEventArgs.Empty);

                TJob job;
                // Cancellation is checked before each take, so a running job finishes but no new
                // one starts after Dispose. If cancellation arrives while TryTake waits, it throws
                // OperationCanceledException and the finally block still runs. A false result
                // means the timeout passed with an empty queue, and the worker stops.
                while ((!_disposeCts.Token.IsCancellationRequested) 
                    && (_jobs.TryTake(out job, (int)_taskCooldownTimeout.TotalMilliseconds, _disposeCts.Token)))
                {
                    await ExecuteAsync(job);
                }
            }
            finally
            {
                // A failing cooldown handler is logged rather than rethrown, so the state below is
                // still reset.
                try
                {
                    var workerCooldown = WorkerCooldown;
                    if (workerCooldown != null)
                        workerCooldown(this, TaskWorkerCooldownEventArgs.Empty);
                }
                catch (Exception ex)
                {
                    GetLogger().LogError("WorkerCooldown Event Exception: {0}", ex);
                }
                
                // Re-checks the queue after marking the worker stopped. A job enqueued after
                // TryTake timed out, but before this point, saw a running worker and started
                // nothing; without this call it would wait for the next Enqueue. The lock is
                // re-entrant, so the nested lock in StartTaskIfRequired does not block.
                lock (_lockObj)
                {
                    _taskCooledDown = true;
                    _task = null;
                    StartTaskIfRequired();
                }
            }
        }

        /// <summary>
        /// Catches each exception from the callback, whether thrown directly or from the returned
        /// task, so one failing job does not end the worker loop.
        /// </summary>
        private async Task ExecuteAsync([CanBeNull] TJob job)
        {
            try
            {
                await _callback(job);
            }
            catch (Exception ex)
            {
                OnExceptionOccured(job, ex);
            }
        }

        /// <summary>
        /// Handlers may set Handled to suppress the error log; subclasses can override to change
        /// the handling.
        /// </summary>
        protected virtual void OnExceptionOccured([CanBeNull] TJob job, [NotNull] Exception ex)
        {
            var args = new TaskWorkerExceptionOccuredEventArgs<TJob>(job, ex);
            var taskExceptionOccured = ExceptionOccured;
            if (taskExceptionOccured != null)
                taskExceptionOccured(this, args);

            if (!args.Handled)
                GetLogger().LogError(ex, "OnExceptionOccured");
        }

        public bool IsDisposed { get; private set; }
    
        ~TaskWorker()
        {
            Dispose(false);
        }  
        
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }
    
        public void ThrowIfObjIsDisposed()
        {
            if (IsDisposed)
            {
                throw new ObjectDisposedException("ThreadWorker");
            }
        }
    
        /// <summary>
        /// Cancel comes first, so the worker stops taking jobs and StartTaskIfRequired starts no
        /// new worker; this path also runs from the finalizer. The running task is read under the
        /// lock and waited for, and any exception from the wait is only logged. The remaining jobs
        /// then run one by one through ExecuteAsync, so their failures also reach ExceptionOccured.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (IsDisposed)
                return;

            var logger = GetLogger();
          
            _disposeCts.Cancel();
            IsDisposed = true;
            
            if (ExecuteOutstandingTasksInDispose)
            {
                // wait for already running task:
                Task taskCopy;
                lock (_lockObj)
                {
                    taskCopy = _task;
                }

                if (taskCopy != null)
                {
                    logger.LogExtVerbose("Waiting for TaskWorker Task.");
                    try
                    {
                        taskCopy.Wait();
                    }
                    catch (Exception e)
                    {
                        _logger
                            .WithFuncCtxAndInfo(typeof(TJob).Name, "Dispose")
                            .LogWarning("Exception occured while waiting for working task: {0}", e);
                    }
                }

                // execute remaining jobs synchronously:
                TJob job;
                while (_jobs.TryTake(out job))
                {
                    logger.LogExtVerbose("Execute TaskWorker Job in Dispose.");
                    TaskHelper.RunSync(() => ExecuteAsync(job));
                }
            }
        }

        /// <summary>
        /// Wraps the logger with the job type name and with the calling member and file, which
        /// CallerMemberName and CallerFilePath fill in.
        /// </summary>
        private ILogger GetLogger(
            [CallerMemberName] string member = null,
            [CallerFilePath] string file = null)
        {
            return _logger.WithFuncCtxAndInfo(typeof(TJob).Name, member, file);
        }
    }
}
