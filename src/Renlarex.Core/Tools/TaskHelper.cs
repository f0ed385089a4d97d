/*
 * Bridges async code and synchronous callers. RunSync installs a private single-thread context,
 * posts the delegate to it and pumps its queue on the calling thread until the delegate's task
 * ends, so continuations that capture that context run back on this thread; a failure is stored on
 * the context and rethrown from the pump. The RunWithoutSynchronizationContext family clears the
 * ambient context only while a delegate starts. ExecuteTasksAsync and ForEachAsync start tasks in
 * sequence and use a shared list to cap how many are pending, and YieldNoContext gives an await
 * that always yields.
 */
namespace Renlarex.Core.Tools
{
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Linq;
    using System.Runtime.CompilerServices;
    using System.Runtime.ExceptionServices;
    using System.Security;
    using System.Threading;
    using System.Threading.Tasks;

    using JetBrains.Annotations;

    public static class TaskHelper
    {
        /// <summary>
        /// Blocks until the task from task has finished. The old context is saved before the
        /// exclusive one is installed and restored in finally, even when BeginMessageLoop rethrows
        /// the task's exception. Post only queues the wrapper; nothing runs until BeginMessageLoop
        /// pumps on this same thread.
        /// </summary>
        [DebuggerStepThrough]
        [SecurityCritical]
        //// ReSharper disable once TooManyDeclarations
        public static void RunSync([NotNull, InstantHandle] Func<Task> task)
        {
            if (task == null)
            {
                throw new ArgumentNullException("task");
            }

            SynchronizationContext oldContext = SynchronizationContext.Current;
            var syncContext = new ExclusiveSynchronizationContext(oldContext);
            try
            {
                SynchronizationContext.SetSynchronizationContext(syncContext);

                syncContext.Post(PostDelegateNoRet, new Tuple<Func<Task>, ExclusiveSynchronizationContext>(task, syncContext));

                syncContext.BeginMessageLoop();
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(oldContext);
            }
        }

        /// <summary>
        /// Runs as the first queued item. Being async void, it returns to the pump at the first
        /// incomplete await, and ConfigureAwait(true) brings the rest back as posted items on the
        /// same loop. Any exception, including one thrown synchronously by task(), is stored in
        /// InnerException, and EndMessageLoop is posted in every case.
        /// </summary>
        [DebuggerStepThrough]
        private static async void PostDelegateNoRet(object state)
        {
            Tuple<Func<Task>, ExclusiveSynchronizationContext> parameters = (Tuple<Func<Task>, ExclusiveSynchronizationContext>)state;
            Func<Task> task = parameters.Item1;
            ExclusiveSynchronizationContext synch = parameters.Item2;
            try
            {
                await task().ConfigureAwait(true);
            }
            catch (Exception ex)
            {
                synch.InnerException = ex;
            }
            finally
            {
                synch.EndMessageLoop();
            }
        }

        /// <summary>
        /// State shared between RunSync&lt;T&gt; and its posted wrapper: the wrapper writes Result
        /// on the loop thread and RunSync&lt;T&gt; reads it after the pump returns, on that same
        /// thread.
        /// </summary>
        private class PostDelegateInfo<T>
        {
            public Func<Task<T>> Task;
            public ExclusiveSynchronizationContext Synch;
            public T Result;
        }

        /// <summary>
        /// Same flow as the non-generic RunSync. If the task fails, BeginMessageLoop throws before
        /// info.Result is read, so the caller gets the exception rather than the default(T)
        /// placeholder.
        /// </summary>
        [DebuggerStepThrough]
        [SecurityCritical]
        public static T RunSync<T>([NotNull, InstantHandle] Func<Task<T>> task)
        {
            if (task == null)
            {
                throw new ArgumentNullException("task");
            }

            SynchronizationContext oldContext = SynchronizationContext.Current;
            var syncContext = new ExclusiveSynchronizationContext(oldContext);
            try
            {
                SynchronizationContext.SetSynchronizationContext(syncContext);

                var info = new PostDelegateInfo<T>()
                {
                    Task = task,
                    Synch = syncContext,
                    Result = default(T)
                };

                syncContext.Post(PostDelegateWithRet<T>, info);
                syncContext.BeginMessageLoop();

                return info.Result;
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(oldContext);
            }
        }

        /// <summary>
        /// The await result is stored in info.Result before EndMessageLoop is posted, so the value
        /// is in place when the pump reaches the end marker.
        /// </summary>
        [DebuggerStepThrough]
        private static async void PostDelegateWithRet<T>(object state)
        {
            var info = (PostDelegateInfo<T>)state;
            try
            {
                info.Result = await info.Task().ConfigureAwait(true);
            }
            catch (Exception ex)
            {
                info.Synch.InnerException = ex;
            }
            finally
            {
                info.Synch.EndMessageLoop();
            }
        }

        /// <summary>
        /// Starts func with no ambient context and blocks on GetAwaiter().GetResult(), which
        /// rethrows the task's own exception rather than an AggregateException; func's awaits
        /// captured no context, so their continuations run on the thread pool instead of the
        /// blocked caller's thread.
        /// </summary>
        public static void RunSyncWithoutSynchronizationContext([NotNull] Func<Task> func)
        {
            RunWithoutSynchronizationContext(func).GetAwaiter().GetResult();
        }

        public static T RunSyncWithoutSynchronizationContext<T>([NotNull] Func<Task<T>> func)
        {
            return RunWithoutSynchronizationContext(func).GetAwaiter().GetResult();
        }

        /// <summary>
        /// Starts functions in array order. With maxTasksInParallel 1 each task is awaited before
        /// the next starts; 0 or less means no limit. Example with limit 2 and A, B, C: A and B
        /// start, adding B makes two pending, so the loop waits until one ends before C starts. The
        /// final WhenAll waits for the rest and surfaces any fault.
        /// </summary>
        public static async Task ExecuteTasksAsync(int maxTasksInParallel, params Func<Task>[] functions)
        {
            var tasks = new List<Task>(functions.Length);
            foreach (var func in functions)
            {
                var task = func();

                if (maxTasksInParallel == 1)
                {
                    await task.ConfigureAwait(true);
                }

                await AddTaskAndValidateCurrentStateOfTasksAsync(tasks, task, maxTasksInParallel).ConfigureAwait(true);
            }

            await Task.WhenAll(tasks).ConfigureAwait(false);
        }

        /// <summary>
        /// Runs func on each item strictly one at a time; no ConfigureAwait is applied, so the
        /// awaits keep the caller's context.
        /// </summary>
        public static async Task ForEachAsync<T>([NotNull] this IEnumerable<T> collection, [NotNull] Func<T, Task> func)
        {
            if (collection == null)
            {
                throw new ArgumentNullException("collection");
            }

            if (func == null)
            {
                throw new ArgumentNullException("func");
            }

            foreach (T item in collection)
            {
                await func(item);
            }
        }

        /// <summary>
        /// Same limit rules as ExecuteTasksAsync. The starting capacity is the limit capped at 100,
        /// or 0 without a limit; it is only a hint and the list grows as needed.
        /// </summary>
        public static async Task ForEachAsync<T>([NotNull] this IEnumerable<T> collection, [NotNull] Func<T, Task> func, int maxTasksInParallel)
        {
            if (collection == null)
            {
                throw new ArgumentNullException("collection");
            }

            if (func == null)
            {
                throw new ArgumentNullException("func");
            }

            var tasks = new List<Task>(maxTasksInParallel > 0 ? Math.Min(maxTasksInParallel, 100) : 0);
            foreach (var item in collection)
            {
                var task = func(item);
                if (maxTasksInParallel == 1)
                {
                    await task.ConfigureAwait(true);
                }

                await AddTaskAndValidateCurrentStateOfTasksAsync(tasks, task, maxTasksInParallel).ConfigureAwait(true);
            }

            await Task.WhenAll(tasks).ConfigureAwait(false);
        }

        /// <summary>
        /// A task that already ran to completion never enters the list, so it does not count toward
        /// the limit; a faulted or canceled one is added so the check can surface it.
        /// </summary>
        private static Task AddTaskAndValidateCurrentStateOfTasksAsync(IList<Task> tasks, Task task, int maxTasksInParallel)
        {
            //// if tasks is not done - add to tasks list
            //// get reference of task, if it - ready, we don't need add it to list

            if (task.Status != TaskStatus.RanToCompletion)
            {
                tasks.Add(task);
            }

            return ValidateCurrentStateOfTasksAsync(tasks, maxTasksInParallel);
        }

        private static async Task ValidateCurrentStateOfTasksAsync(IList<Task> tasks, int maxTasksInParallel)
        {
            // A failed or canceled task stops the whole run: WhenAll waits for every listed task
            // and then throws, so later items are not started.
            if (tasks.Any(t => t.IsCanceled || t.IsFaulted))
            {
                await Task.WhenAll(tasks).ConfigureAwait(false);
            }

            // The predicate passed to Remove selects tasks that ran to completion, leaving Count
            // as the number still pending.
            tasks.Remove(t => t.Status == TaskStatus.RanToCompletion);

            // At or above the limit, wait for any one task to end and check again; the recursion
            // repeats until a slot frees or a failure is thrown.
            if (maxTasksInParallel > 0 && tasks.Count >= maxTasksInParallel)
            {
                await Task.WhenAny(tasks).ConfigureAwait(false);

                await ValidateCurrentStateOfTasksAsync(tasks, maxTasksInParallel).ConfigureAwait(false);
            }
        }

        /// <summary>
        /// The previous context is put back in finally, also when func throws.
        /// </summary>
        [SecurityCritical]
        public static void RunWithoutSynchronizationContext([NotNull] Action func)
        {
            if (func == null)
            {
                throw new ArgumentNullException("func");
            }

            SynchronizationContext tempContext = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(null);
            try
            {
                func();
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(tempContext);
            }
        }

        /// <summary>
        /// Only the part of func before its first incomplete await sees the null context; the
        /// previous context is restored as soon as func returns its task, while that task's
        /// continuations, having captured no context, stay off it.
        /// </summary>
        [SecurityCritical]
        public static Task RunWithoutSynchronizationContext([NotNull] Func<Task> func)
        {
            if (func == null)
            {
                throw new ArgumentNullException("func");
            }

            SynchronizationContext tempContext = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(null);
            try
            {
                return func();
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(tempContext);
            }
        }

        [SecurityCritical]
        public static Task<T> RunWithoutSynchronizationContext<T>([NotNull] Func<Task<T>> func)
        {
            if (func == null)
            {
                throw new ArgumentNullException("func");
            }

            SynchronizationContext tempContext = SynchronizationContext.Current;
            SynchronizationContext.SetSynchronizationContext(null);
            try
            {
                return func();
            }
            finally
            {
                SynchronizationContext.SetSynchronizationContext(tempContext);
            }
        }

        /// <summary>
        /// Single-thread context for RunSync: Post puts callbacks into a locked FIFO queue, and
        /// BeginMessageLoop runs them on the thread that built the context until the end marker or
        /// an exception stops it. Work arriving after the loop ends goes to the previous context,
        /// or to the thread pool when there was none.
        /// </summary>
        private class ExclusiveSynchronizationContext : SynchronizationContext
        {
            [CanBeNull]
            private readonly SynchronizationContext _oldSynchronizationContext;

            [NotNull]
            private readonly Thread _associatedThread;

            private bool _done;

            /// <summary>
            /// Set by each Post to wake the idle loop; as an AutoResetEvent it keeps a signal given
            /// between the loop's empty check and its WaitOne, so no wakeup is lost.
            /// </summary>
            private readonly AutoResetEvent _workItemsWaiting = new AutoResetEvent(false);

            [ItemNotNull]
            private readonly Queue<Tuple<SendOrPostCallback, object>> _items = new Queue<Tuple<SendOrPostCallback, object>>();

            private Exception _exception;

            [DebuggerStepThrough]
            public ExclusiveSynchronizationContext(SynchronizationContext oldSynchronizationContext)
            {
                this._oldSynchronizationContext = oldSynchronizationContext;
                this._associatedThread = Thread.CurrentThread;
            }

            public Exception InnerException
            {
                [DebuggerStepThrough]
                get
                {
                    return _exception;
                }

                [DebuggerStepThrough]
                set
                {
                    _exception = value;
                }
            }

            /// <summary>
            /// On the loop thread the callback runs inline, since queueing it and then blocking
            /// would wait on itself. From another thread it is wrapped, posted and waited for; the
            /// wrapper always sets the event, and any exception is rethrown on the sender's thread
            /// with its original stack.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            public override void Send(SendOrPostCallback d, object state)
            {
                if (_associatedThread.ManagedThreadId == Thread.CurrentThread.ManagedThreadId)
                {
                    base.Send(d, state);
                    return;
                }

                using (var waitEvent = new ManualResetEvent(false))
                {
                    Exception occuredEx = null;
                    Post(
                        o =>
                        {
                            try
                            {
                                d(o);
                            }
                            catch (Exception ex)
                            {
                                occuredEx = ex;
                            }
                            finally
                            {
                                waitEvent.Set();
                            }
                        }, state);

                    waitEvent.WaitOne();
                    if (occuredEx != null)
                    {
                        ExceptionDispatchInfo.Capture(occuredEx).Throw();
                    }
                }
            }

            /// <summary>
            /// The _done check and the enqueue share the lock with the loop's final drain, so each
            /// item either lands in the queue before the drain or is forwarded by PostAfterEnd.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            public override void Post(SendOrPostCallback d, object state)
            {
                lock (_items)
                {
                    if (_done)
                    {
                        PostAfterEnd(d, state);
                        return;
                    }

                    _items.Enqueue(Tuple.Create(d, state));
                    _workItemsWaiting.Set();
                }
            }

            /// <summary>
            /// Queues an end marker instead of setting _done at once, so items posted earlier still
            /// run first in FIFO order.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            public void EndMessageLoop()
            {
                Post(EndMessageLoopFunction, null);
            }

            /// <summary>
            /// RunSync calls this on the thread that constructed the context. Each item is dequeued
            /// under the lock but run outside it, so other threads can keep posting meanwhile. A
            /// stored exception is rethrown right after the item that set it, which ends the loop.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            public void BeginMessageLoop()
            {
                try
                {
                    while (!_done)
                    {
                        Tuple<SendOrPostCallback, object> task = null;
                        lock (_items)
                        {
                            if (_items.Count > 0)
                            {
                                task = _items.Dequeue();
                            }
                        }

                        if (task != null)
                        {
                            task.Item1(task.Item2);
                            if (_exception != null)
                            {
                                ExceptionDispatchInfo.Capture(_exception).Throw();
                            }
                        }
                        else
                        {
                            _workItemsWaiting.WaitOne();
                        }
                    }
                }
                finally
                {
                    // However the loop ended: mark it done, forward leftover items to PostAfterEnd
                    // and dispose the wake event; Post reads _done under the same lock, so it does
                    // not touch the disposed event.
                    lock (_items)
                    {
                        _done = true;
                        while (_items.Count > 0)
                        {
                            var workItem = _items.Dequeue();
                            PostAfterEnd(workItem.Item1, workItem.Item2);
                        }

                        _workItemsWaiting.Dispose();
                    }
                }
            }

            [DebuggerStepThrough]
            [SecurityCritical]
            private void PostAfterEnd(SendOrPostCallback d, object state)
            {
                if (_oldSynchronizationContext != null)
                {
                    _oldSynchronizationContext.Post(d, state);
                }
                else
                {
                    Task.Run(()
                        =>
                    {
                        d(state);
                    });
                }
            }

            /// <summary>
            /// Returns this instance so code that copies the captured context still posts into this
            /// queue.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            public override SynchronizationContext CreateCopy()
            {
                return this;
            }

            /// <summary>
            /// Runs as a queued item, so the loop exits at its next _done check; items queued after
            /// it are handled by the drain.
            /// </summary>
            [DebuggerStepThrough]
            [SecurityCritical]
            private void EndMessageLoopFunction(object a)
            {
                _done = true;
            }
        }

        /// <summary>
        /// await YieldNoContext() always suspends and resumes on the current TaskScheduler, or on
        /// the thread pool when that is the default scheduler; any SynchronizationContext is not
        /// consulted.
        /// </summary>
        public static NoContextYieldAwaitable YieldNoContext()
        {
            return new NoContextYieldAwaitable();
        }

        public struct NoContextYieldAwaitable
        {
            //// ReSharper disable once MethodNameNotMeaningful
            public NoContextYieldAwaiter GetAwaiter()
            {
                return new NoContextYieldAwaiter();
            }

            public struct NoContextYieldAwaiter : INotifyCompletion
            {
                public bool IsCompleted
                {
                    get
                    {
                        return false;
                    }
                }

                public void OnCompleted(Action continuation)
                {
                    TaskScheduler scheduler = TaskScheduler.Current;
                    if (scheduler == TaskScheduler.Default)
                    {
                        ThreadPool.QueueUserWorkItem(RunAction, continuation);
                    }
                    else
                    {
                        Task.Factory.StartNew(continuation, CancellationToken.None, TaskCreationOptions.PreferFairness, scheduler);
                    }
                }

                public void GetResult()
                {
                }

                [SecurityCritical]
                private static void RunAction(object state)
                {
                    ((Action)state)();
                }
            }
        }
    }
}
