/*
 * Raises async event handlers either one after another or all at once, each in a plain and a
 * generic variant. The short overloads only fill in defaults (no cancellation, capturing the
 * context) before calling the full overload. The full overload splits the delegate into its
 * invocation list and calls each handler with the same sender and arguments. The sequential form
 * awaits every handler before starting the next, while the await-end form starts handlers back to
 * back and awaits them together at the end.
 */
using System;
using System.Threading;
using System.Threading.Tasks;
using System.Collections.Generic;
using System.Linq;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    [PublicAPI]
    public static class AsyncEventHandlerExtensions
    {
        #region Regular


        public static Task InvokeAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs)
        {
            return InvokeAsync(asyncEventHandler, sender, eventArgs, CancellationToken.None);
        }


        public static Task InvokeAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs, CancellationToken cancellationToken)
        {
            // Without an explicit choice, the continuation after each handler resumes on the
            // captured context, as with a plain await.
            return InvokeAsync(asyncEventHandler, sender, eventArgs, true, cancellationToken);
        }


        public static Task InvokeAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs, bool captureContext)
        {
            return InvokeAsync(asyncEventHandler, sender, eventArgs, captureContext, CancellationToken.None);
        }


        /// <summary>
        /// Handlers run strictly in invocation-list order; a handler's exception ends the loop, so
        /// later handlers are not invoked and the exception reaches the caller.
        /// </summary>
        public static async Task InvokeAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs, bool captureContext, CancellationToken cancellationToken)
        {
            if(asyncEventHandler == null)
                throw new ArgumentNullException(nameof(asyncEventHandler));

            foreach(AsyncEventHandler handler in asyncEventHandler.GetInvocationList())
            {
                // Cancellation is checked only between handlers: a handler already running is not
                // interrupted, but once the token is set the next handler is skipped and
                // OperationCanceledException is thrown.
                cancellationToken.ThrowIfCancellationRequested();
                await handler(sender, eventArgs).ConfigureAwait(captureContext);
            }
        }


        public static Task InvokeAwaitEndAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs)
        {
            return InvokeAwaitEndAsync(asyncEventHandler, sender, eventArgs, CancellationToken.None);
        }


        /// <summary>
        /// Starts handlers without awaiting each one, so they can overlap, then waits for all
        /// started tasks together.
        /// </summary>
        public static async Task InvokeAwaitEndAsync([NotNull] this AsyncEventHandler asyncEventHandler, object sender, EventArgs eventArgs, CancellationToken cancellationToken)
        {
            if(asyncEventHandler == null)
                throw new ArgumentNullException(nameof(asyncEventHandler));

            Delegate[] invocationList = asyncEventHandler.GetInvocationList();
            var tasks = new List<Task>(invocationList.Length);
            foreach(AsyncEventHandler handler in invocationList)
            {
                // A cancellation request stops further handlers from starting; those already
                // started still run to completion before the exception at the end.
                if(cancellationToken.IsCancellationRequested)
                    break;

                tasks.Add(handler(sender, eventArgs));
                // Only tasks that have already failed or been canceled by this point stop the
                // loop, which mostly means handlers that fail synchronously. Example: with three
                // handlers, if the second returns an already faulted task, the third is never
                // invoked and the awaited WhenAll rethrows that fault.
                if(tasks.Any(t => t.IsFaulted || t.IsCanceled))
                    break;
            }

            // Cancellation is raised only after all started handlers finish, so the caller never
            // sees it while handlers still run; a handler fault is thrown here first and takes
            // precedence.
            await Task.WhenAll(tasks).ConfigureAwait(false);
            cancellationToken.ThrowIfCancellationRequested();
        }


        #endregion

        #region Generic


        public static Task InvokeAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs)
            where TEventArgs : EventArgs
        {
            return InvokeAsync(asyncEventHandler, sender, eventArgs, CancellationToken.None);
        }


        public static Task InvokeAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs, CancellationToken cancellationToken)
            where TEventArgs : EventArgs
        {
            return InvokeAsync(asyncEventHandler, sender, eventArgs, true, cancellationToken);
        }


        public static Task InvokeAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs, bool captureContext)
            where TEventArgs : EventArgs
        {
            return InvokeAsync(asyncEventHandler, sender, eventArgs, captureContext, CancellationToken.None);
        }


        /// <summary>
        /// Same sequential behavior as the non-generic overload, with strongly typed event
        /// arguments.
        /// </summary>
        public static async Task InvokeAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs, bool captureContext, CancellationToken cancellationToken)
            where TEventArgs : EventArgs
        {
            if(asyncEventHandler == null)
                throw new ArgumentNullException(nameof(asyncEventHandler));

            foreach(AsyncEventHandler<TEventArgs> handler in asyncEventHandler.GetInvocationList())
            {
                cancellationToken.ThrowIfCancellationRequested();
                await handler(sender, eventArgs).ConfigureAwait(captureContext);
            }
        }


        public static Task InvokeAwaitEndAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs)
            where TEventArgs : EventArgs
        {
            return InvokeAwaitEndAsync(asyncEventHandler, sender, eventArgs, CancellationToken.None);
        }


        /// <summary>
        /// Same start-all-then-await behavior as the non-generic overload, including stopping early
        /// on cancellation or an already failed task.
        /// </summary>
        public static async Task InvokeAwaitEndAsync<TEventArgs>([NotNull] this AsyncEventHandler<TEventArgs> asyncEventHandler, object sender, TEventArgs eventArgs, CancellationToken cancellationToken)
            where TEventArgs : EventArgs
        {
            if(asyncEventHandler == null)
                throw new ArgumentNullException(nameof(asyncEventHandler));

            Delegate[] invocationList = asyncEventHandler.GetInvocationList();
            var tasks = new List<Task>(invocationList.Length);
            foreach(AsyncEventHandler<TEventArgs> handler in invocationList)
            {
                if(cancellationToken.IsCancellationRequested)
                    break;

                tasks.Add(handler(sender, eventArgs));
                if (tasks.Any(t => t.IsFaulted || t.IsCanceled))
                    break;
            }

            await Task.WhenAll(tasks).ConfigureAwait(false);
            cancellationToken.ThrowIfCancellationRequested();
        }


        #endregion
    }
}
