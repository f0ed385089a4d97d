/*
 * Creates a value once on demand through an asynchronous initializer and shares it among
 * concurrent callers. The first caller to find no value and no pending creation either starts the
 * initializer on the thread pool or runs it itself. Every other caller awaits that same task, and
 * a lock guards the value, the pending task and its cancellation source. Invalidating or manually
 * setting the value cancels that source, so waiters of the abandoned creation see cancellation
 * and, depending on the flags, retry, return the stale result or rethrow. Failures are not cached,
 * so a later call starts a new creation.
 */
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Core.Logging;
using System;

namespace Renlarex.Core.Tools
{
    internal static class AsyncLazyLogger
    {
        /// <summary>
        /// Kept in a non-generic class so every AsyncLazy&lt;T&gt; shares one logger instead of one
        /// per closed generic type.
        /// </summary>
        public readonly static ILogger Logger = TraceLog.Logger.InContext("AsyncLazy");
    }


    public class AsyncLazy<T>
    {
        private readonly object _lockObj = new object();
        [NotNull] private readonly Func<CancellationToken, Task<T>> _initializer;
        [CanBeNull] private readonly Action<T> _valueInvalided;
        private readonly AsyncLazyFlags _flags;

        private T _value;
        private bool _isValueCreated;

        /// <summary>
        /// Non-null only while a creation is pending; set and cleared together with its
        /// cancellation source, and the reference identifies which creation a waiter belongs to.
        /// </summary>
        private Task<T> _valueCreationTask;
        private CancellationTokenSource _valueCreationCancellationTokenSource;


        public bool ContinueOnCapturedContextRequired => _flags.HasFlag(AsyncLazyFlags.ContinueOnCapturedContextRequired);


        public AsyncLazy([NotNull] Func<CancellationToken, T> initializer, AsyncLazyFlags flags)
            : this(initializer, null, flags) { }

        /// <summary>
        /// A synchronous initializer is wrapped into a completed task, so without UseTaskRun it
        /// runs on the calling thread.
        /// </summary>
        public AsyncLazy([NotNull] Func<CancellationToken, T> initializer, [CanBeNull] Action<T> valueInvalided, AsyncLazyFlags flags)
            : this(Wrap(initializer), valueInvalided, flags) { }

        public AsyncLazy([NotNull] Func<CancellationToken, Task<T>> initializer, AsyncLazyFlags flags)
            : this(initializer, null, flags) { }

        public AsyncLazy([NotNull] Func<CancellationToken, Task<T>> initializer, [CanBeNull] Action<T> valueInvalided, AsyncLazyFlags flags)
        {
            if(initializer == null)
                throw new ArgumentNullException(nameof(initializer));

            _initializer = initializer;
            _valueInvalided = valueInvalided;
            _flags = flags;
        }


        public async Task<T> GetValueAsync()
        {
            // Create value or get existing task
            CancellationToken cancellationToken;
            TaskCompletionSource<T> tcs = null;
            Task<T> creationTask;
            lock (_lockObj)
            {
                // Optimize for -->  the value already created
                if(_isValueCreated)
                    return _value;

                if (_valueCreationTask != null)
                {
                    creationTask = _valueCreationTask;
                }
                else
                {
                    // A fresh source per creation lets invalidation cancel only this attempt.
                    _valueCreationCancellationTokenSource = new CancellationTokenSource();
                    cancellationToken = _valueCreationCancellationTokenSource.Token;

                    if (_flags.HasFlag(AsyncLazyFlags.UseTaskRun))
                    {
                        creationTask = Task.Run(() => _initializer(cancellationToken));
                    }
                    else
                    {
                        // Without UseTaskRun the initializer runs after the lock is released, and
                        // this source lets other callers await it meanwhile.
                        tcs = new TaskCompletionSource<T>();
                        creationTask = tcs.Task;
                    }

                    _valueCreationTask = creationTask;
                }

                // Callers joining an existing creation take that creation's token so they also
                // notice its cancellation.
                cancellationToken = _valueCreationCancellationTokenSource.Token;
            }

            // Execute initialization method (lazy async)
            if(tcs != null)
            {
                try
                {
                    // Any exception, including one thrown synchronously by the initializer, goes
                    // into the shared task, so all waiters see the same outcome.
                    var value = await _initializer(cancellationToken).ConfigureAwait(ContinueOnCapturedContextRequired);
                    tcs.TrySetResult(value);
                }
                catch (Exception ex)
                {
                    tcs.TrySetException(ex);
                }
            }

            // Wait on completion
            T result = default;
            bool resultIsSet = false;
            try
            {
                result = await creationTask.ConfigureAwait(ContinueOnCapturedContextRequired);
                resultIsSet = true;

                // A set token means the value was invalidated or replaced while this creation ran,
                // so its result is treated as stale.
                cancellationToken.ThrowIfCancellationRequested();

                // Only the creation that is still current may publish; a caller whose creation was
                // already published by another waiter skips this and reads the stored value
                // through the call at the end.
                lock (_lockObj)
                {
                    // Only task with the same reference is valid
                    if(ReferenceEquals(creationTask, _valueCreationTask))
                    {
                        _isValueCreated = true;
                        _value = result;
                        ClearValueCreationTaskObj(creationTask);
                    }
                }
            }
            catch (OperationCanceledException ex)
            {
                ClearValueCreationTaskObj(creationTask);

                // With ReexecuteGetValueAfterCancellation the exception is swallowed and the
                // method falls through to start or join a fresh attempt.
                if(_flags.HasFlag(AsyncLazyFlags.ReexecuteGetValueAfterCancellation))
                {
                    // ReSharper disable once ExplicitCallerInfoArgument
                    AsyncLazyLogger.Logger.WithFuncCtx(nameof(GetValueAsync)).LogVerbose("Reexecute after: {0}", ex);
                }
                else if(resultIsSet && _flags.HasFlag(AsyncLazyFlags.AllowReturnValueAfterCancellation))
                {
                    // ReSharper disable once ExplicitCallerInfoArgument
                    AsyncLazyLogger.Logger.WithFuncCtx(nameof(GetValueAsync)).LogVerbose("Value returned after: {0}", ex);
                    return result;
                }
                else
                {
                    throw;
                }
            }
            catch
            {
                // Clearing the failed task lets the next call retry instead of awaiting the same
                // failure again.
                ClearValueCreationTaskObj(creationTask);
                throw;
            }

            // Reached after a successful publish or a retry; the recursive call returns the stored
            // value through the fast path, or starts a new creation when none is stored.
            return await GetValueAsync().ConfigureAwait(ContinueOnCapturedContextRequired);
        }


        /// <summary>
        /// Clears only if the given task is still current, so a finished stale attempt cannot
        /// discard a newer creation started after invalidation.
        /// </summary>
        private void ClearValueCreationTaskObj(Task<T> creationTask)
        {
            lock (_lockObj)
            {
                if (ReferenceEquals(creationTask, _valueCreationTask))
                {
                    _valueCreationTask = null;
                    _valueCreationCancellationTokenSource = null;
                }
            }
        }


        /// <summary>
        /// Never starts or awaits a creation; returns false while one is only pending.
        /// </summary>
        public bool TryGetCreatedValue(out T result)
        {
            lock (_lockObj)
            {
                if(_isValueCreated)
                {
                    result = _value;
                    return true;
                }
            }

            result = default;
            return false;
        }


        public void ManuelSetValue(T value)
        {
            InvalidateAndSetValueInternal(true, value);
        }


        public void InvalidateValue()
        {
            InvalidateAndSetValueInternal(false, default);
        }


        /// <summary>
        /// Swaps state under the lock but calls the invalidation callback outside it. Example:
        /// invalidating while a creation is pending cancels it, and the callback later receives
        /// that creation's result only if it completes successfully; a previously created value is
        /// passed at once.
        /// </summary>
        private void InvalidateAndSetValueInternal(bool setNewValue, T newValue)
        {
            bool isPrevValueCreated;
            T prevValue;
            Task<T> currentCreationTask;
            lock (_lockObj)
            {
                isPrevValueCreated = _isValueCreated;
                prevValue = _value;
                currentCreationTask = _valueCreationTask;

                _isValueCreated = setNewValue;
                _value = setNewValue ? newValue : default;
                _valueCreationTask = null;
                
                if (_valueCreationCancellationTokenSource != null)
                    _valueCreationCancellationTokenSource.Cancel();

                _valueCreationCancellationTokenSource = null;
            }

            if (_valueInvalided != null)
            {
                if (isPrevValueCreated)
                {
                    _valueInvalided(prevValue);
                }
                else if (currentCreationTask != null)
                {
                    currentCreationTask.ContinueWith((t, state) => ((Action<T>)state)(t.Result), _valueInvalided, TaskContinuationOptions.OnlyOnRanToCompletion);
                }
            }
        }


        /// <summary>
        /// Returns null for a null initializer so the main constructor's check throws the
        /// ArgumentNullException.
        /// </summary>
        private static Func<CancellationToken, Task<T>> Wrap(Func<CancellationToken, T> initializer)
        {
            if(initializer == null)
                return null;

            return ct => Task.FromResult(initializer(ct));
        }
    }
}
