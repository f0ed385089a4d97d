using System;
using System.Diagnostics;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Threading;
using JetBrains.Annotations;
using Renlarex.Core.Logging;

namespace Renlarex.Core.Tools {
    /// <summary>
    /// Extension helpers for tasks. Each public entry point throws ArgumentNullException for a null
    /// task, except OnWait, which passes a null task through.
    /// </summary>
    [PublicAPI]
    public static class TaskExtensions {
        /// <summary>
        ///     This extension allows to cancel a async awaited task. It is similar to calling <see cref="Task.Wait(CancellationToken)" />.
        ///     Useful for Wait without blocking the UI, which causes unexcpected behavior, e.g. freezed DoEvents-shows.
        /// </summary>
        /// <remarks>
        ///     The awaited task is not cancelled itself. Just the CancellationToken will cancel the wait.
        /// </remarks>
        [DebuggerStepThrough]
        public static Task ConfigureAwaitCancellelation([NotNull] this Task task, CancellationToken cancellationToken) {
            return ConfigureAwaitCancellelation(task, cancellationToken, true);
        }

        /// <summary>
        ///     This extension allows to cancel a async awaited task. It is similar to calling <see cref="Task.Wait(CancellationToken)" />.
        ///     Useful for Wait without blocking the UI, which causes unexcpected behavior, e.g. freezed DoEvents-shows.
        /// </summary>
        /// <remarks>
        ///     The awaited task is not cancelled itself. Just the CancellationToken will cancel the wait.
        /// </remarks>
        /// <param name="throwCancelException">
        ///     True will throw a <see cref="TaskCanceledException" /> when the <paramref name="cancellationToken" /> is cancelled.
        ///     False will just return if cancelled.
        /// </param>
        [DebuggerStepThrough]
        public static async Task ConfigureAwaitCancellelation([NotNull] this Task task, CancellationToken cancellationToken, bool throwCancelException) {
            // Because the method is async, this exception and every later one surface through the
            // returned task, not at the call.
            if (task == null) {
                throw new ArgumentNullException("task");
            }

            // A task that has already finished is awaited directly. Its exception or cancellation
            // is rethrown, and no token registration is made.
            if (task.IsCompleted) {
                await task;
                return;
            }

            var tcs = new TaskCompletionSource<object>();
            // tcs completes only through the token. Disposing the registration on exit stops the
            // callback from outliving this wait. A token that is already cancelled runs the
            // callback at once.
            using (cancellationToken.Register(() => tcs.TrySetCanceled())) {
                // WhenAny never faults, so comparing its result shows which side finished first.
                // ConfigureAwait(false) lets the rest continue off the caller's context.
                if (await Task.WhenAny(task, tcs.Task).ConfigureAwait(false) != task) {
                    // The abandoned task keeps running. Its later failure is still observed and
                    // logged as a warning.
                    LogCancelledAwaitOperationResult(task);
                    if (throwCancelException) {
                        throw new OperationCanceledException(cancellationToken);
                    }
                } else {
                    // Awaiting rethrows the task's own exception or cancellation, which WhenAny
                    // does not.
                    await task;
                }
            }
        }

        /// <inheritdoc cref="ConfigureAwaitCancellelation" />
        [DebuggerStepThrough]
        public static async Task<T> ConfigureAwaitCancellelation<T>([NotNull] this Task<T> task, CancellationToken cancellationToken) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }

            if (task.IsCompleted) {
                return await task;
            }

            var tcs = new TaskCompletionSource<object>();
            using (cancellationToken.Register(() => tcs.TrySetCanceled())) {
                if (await Task.WhenAny(task, tcs.Task).ConfigureAwait(false) != task) {
                    LogCancelledAwaitOperationResult(task);
                    throw new OperationCanceledException(cancellationToken);
                }
                // Unlike the non-generic overload, a cancelled wait here always throws.
                return await task;
            }
        }


        [DebuggerStepThrough]
        private static async void LogCancelledAwaitOperationResult(Task task) {
            try {
                await task;
            } catch (Exception ex) {
                try {
                    TraceLog.Logger.LogWarning("Task of cancelled await failed: {0}", ex);
                } catch {
                }
            }
        }

        /// <summary>
        /// Make sure this task gets executed. Can be considered versionof <see cref="TaskExtensions.VoidAwaitLogError(System.Threading.Tasks.Task,string)"/>, but handles exceptions always, even if task does not indicates it was failed.
        /// Useful for e.g. following code, in which task should run even not awaited, and exception don't need to be communicated.
        /// <code>
        /// async Task MyMethod()
        /// {
        /// }
        /// MyMethod().VoidAwait();
        /// </code>
        /// </summary>
        public static void VoidAwait([NotNull] this Task task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            // Any task not yet run to completion goes to the async void helper, including a
            // faulted or cancelled one. The helper observes and swallows the task's exception.
            if (task.Status != TaskStatus.RanToCompletion) {
                VoidAwaitInternal(task);
            }
            // with if, avoid 'transition' to full async state machine (i.e. if task done its done just returned, else to the full async method!)
            // so does not have to switch context, is true sync (inflicts no timing changes, etc)
        }

        private static async void VoidAwaitInternal([NotNull] this Task task) {
            try {
                await task;
            } catch {
            }
        }

        /// <summary>
        /// Make sure this task gets executed. Exceptions gets logged to default loggers (e.g. TraceListener).
        /// Useful for e.g. following code, in which exception will orherwise be dropped.
        /// <code>
        /// async Task MyMethod()
        /// {
        /// }
        /// MyMethod().VoidAwaitLogError();
        /// </code>
        /// </summary>
        public static void VoidAwaitLogError([NotNull] this Task task) {
            VoidAwaitLogError(task, null);
        }

        /// <inheritdoc cref="VoidAwaitLogError(System.Threading.Tasks.Task)" />
        /// <param name="info">Helps to identitify the source of the exception.</param>
        public static async void VoidAwaitLogError([NotNull] this Task task, [CanBeNull] string info) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            try {
                // ConfigureAwait(false) means the logging may run on a thread-pool thread.
                await task.ConfigureAwait(false);
            } catch (Exception ex) {
                // as task is awaited inside the await, we can (and must!) handle case as the task faídled had been checked.
                if (!string.IsNullOrWhiteSpace(info)) {
                    TraceLog.Logger.LogError("{0}: {1}", info, ex);
                } else {
                    TraceLog.Logger.LogError("{0}", ex);
                }
            }
        }

        /// <summary>
        ///     If <paramref name="tsk" /> is waiting call <paramref name="onWait" /> method.
        /// </summary>
        public static Task OnWait(this Task tsk, [NotNull] Action onWait) {
            if (onWait == null) {
                throw new ArgumentNullException("onWait");
            }
            // onWait runs synchronously, before the caller gets the task back.
            if (tsk != null && !tsk.IsCompleted) {
                onWait();
            }
            return tsk;
        }
        /// <summary>
        ///     If <paramref name="tsk" /> is waiting call <paramref name="onWait" /> method.
        /// </summary>
        public static Task<T> OnWait<T>(this Task<T> tsk, [NotNull] Action onWait) {
            if (onWait == null) {
                throw new ArgumentNullException("onWait");
            }
            if (tsk != null && !tsk.IsCompleted) {
                onWait();
            }
            return tsk;
        }

        /// <summary>
        /// Waits until task is finished. In case you are calling this from within an Dispatcher/UI Message loop handler, this will prevent the UI to block, while waiting.
        /// <see cref="Dispatcher.PushFrame(DispatcherFrame)"/>
        /// </summary>
        public static void WaitWithDispatcherPumping([NotNull] this Task task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            if (task.IsCompleted) {
                // Rethrows the original exception rather than an AggregateException.
                task.GetAwaiter().GetResult();
            } else {
                // PushFrame runs a nested message loop on this thread. Other queued UI work runs
                // while waiting, including handlers that call back into this code.
                var nestedFrame = new DispatcherFrame();

                // The continuation may run on any thread. Setting Continue to false there ends the
                // nested loop.
                task.ContinueWith(_ => nestedFrame.Continue = false);
                Dispatcher.PushFrame(nestedFrame);

                // The task has finished by now, so this does not block.
                task.GetAwaiter().GetResult();
            }
        }

        /// <inheritdoc cref="WaitWithDispatcherPumping(System.Threading.Tasks.Task)" />
        public static T WaitWithDispatcherPumping<T>([NotNull] this Task<T> task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            if (task.IsCompleted) {
                return task.GetAwaiter().GetResult();
            } else {
                var nestedFrame = new DispatcherFrame();

                task.ContinueWith(_ => nestedFrame.Continue = false);
                Dispatcher.PushFrame(nestedFrame);

                return task.GetAwaiter().GetResult();
            }
        }

        /// <summary>Returns true if task finished an no exception was thrown.</summary>
        public static bool IsSuccessfullyCompleted([NotNull] this Task task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            // Faulted and cancelled tasks both give false.
            return task.Status == TaskStatus.RanToCompletion;
        }

        /// <summary>
        /// If the task is faulted it normally only throws exceptions as AggregateExceptions,
        /// this method throws the causing exception instead.
        /// </summary>
        public static void GetResultAndUnwrapException([NotNull] this Task task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            // Blocks while the task is still running. A cancelled task throws
            // TaskCanceledException.
            task.GetAwaiter().GetResult();
        }

        /// <inheritdoc cref="GetResultAndUnwrapException(System.Threading.Tasks.Task)" />
        public static T GetResultAndUnwrapException<T>([NotNull] this Task<T> task) {
            if (task == null) {
                throw new ArgumentNullException("task");
            }
            return task.GetAwaiter().GetResult();
        }
    }
}
