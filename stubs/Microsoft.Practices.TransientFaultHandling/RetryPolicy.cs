// Stand-in for Microsoft.Practices.TransientFaultHandling (Transient Fault Handling Application Block):
// RetryPolicy, RetryPolicy<T>, RetryStrategy, Incremental, FixedInterval, ITransientErrorDetectionStrategy
// and RetryingEventArgs, with only the members the data layer calls. The policy really retries: an action
// that throws a transient exception (as the detection strategy decides) is run again after the strategy's
// delay until the retry count is used up; the last exception is then rethrown.
using System;
using System.Threading;

namespace Microsoft.Practices.TransientFaultHandling
{
    /// <summary>Decides whether an exception is transient, so the action is worth running again.</summary>
    public interface ITransientErrorDetectionStrategy
    {
        bool IsTransient(Exception ex);
    }

    /// <summary>Tells whether to retry after a failure and how long to wait first.</summary>
    public delegate bool ShouldRetry(int retryCount, Exception lastException, out TimeSpan delay);

    /// <summary>Base of the retry strategies.</summary>
    public abstract class RetryStrategy
    {
        public static readonly RetryStrategy NoRetry = new FixedInterval(0, TimeSpan.Zero);

        public abstract ShouldRetry GetShouldRetry();
    }

    /// <summary>The same delay before every retry.</summary>
    public class FixedInterval : RetryStrategy
    {
        private readonly int _retryCount;
        private readonly TimeSpan _retryInterval;

        public FixedInterval(int retryCount, TimeSpan retryInterval)
        {
            if (retryCount < 0) throw new ArgumentOutOfRangeException(nameof(retryCount));
            _retryCount = retryCount;
            _retryInterval = retryInterval;
        }

        public override ShouldRetry GetShouldRetry()
        {
            return (int currentRetryCount, Exception lastException, out TimeSpan delay) =>
            {
                delay = _retryInterval;
                return currentRetryCount < _retryCount;
            };
        }
    }

    /// <summary>A delay that grows by a fixed increment with every retry.</summary>
    public class Incremental : RetryStrategy
    {
        private readonly int _retryCount;
        private readonly TimeSpan _initialInterval;
        private readonly TimeSpan _increment;

        public Incremental(int retryCount, TimeSpan initialInterval, TimeSpan increment)
        {
            if (retryCount < 0) throw new ArgumentOutOfRangeException(nameof(retryCount));
            _retryCount = retryCount;
            _initialInterval = initialInterval;
            _increment = increment;
        }

        public override ShouldRetry GetShouldRetry()
        {
            return (int currentRetryCount, Exception lastException, out TimeSpan delay) =>
            {
                delay = TimeSpan.FromMilliseconds(_initialInterval.TotalMilliseconds + _increment.TotalMilliseconds * currentRetryCount);
                return currentRetryCount < _retryCount;
            };
        }
    }

    /// <summary>Data of the Retrying event, raised before each retry.</summary>
    public class RetryingEventArgs : EventArgs
    {
        public RetryingEventArgs(int currentRetryCount, TimeSpan delay, Exception lastException)
        {
            CurrentRetryCount = currentRetryCount;
            Delay = delay;
            LastException = lastException;
        }

        public int CurrentRetryCount { get; private set; }
        public TimeSpan Delay { get; private set; }
        public Exception LastException { get; private set; }
    }

    /// <summary>Runs an action and retries it on transient failures as the retry strategy says.</summary>
    public class RetryPolicy
    {
        private static readonly RetryPolicy noRetry = new RetryPolicy(new TransientErrorIgnoreStrategy(), RetryStrategy.NoRetry);

        public RetryPolicy(ITransientErrorDetectionStrategy errorDetectionStrategy, RetryStrategy retryStrategy)
        {
            ErrorDetectionStrategy = errorDetectionStrategy ?? throw new ArgumentNullException(nameof(errorDetectionStrategy));
            RetryStrategy = retryStrategy ?? throw new ArgumentNullException(nameof(retryStrategy));
        }

        public RetryPolicy(ITransientErrorDetectionStrategy errorDetectionStrategy, int retryCount, TimeSpan retryInterval)
            : this(errorDetectionStrategy, new FixedInterval(retryCount, retryInterval))
        {
        }

        /// <summary>A policy that runs the action once.</summary>
        public static RetryPolicy NoRetry => noRetry;

        public ITransientErrorDetectionStrategy ErrorDetectionStrategy { get; private set; }

        public RetryStrategy RetryStrategy { get; private set; }

        public event EventHandler<RetryingEventArgs> Retrying;

        public void ExecuteAction(Action action)
        {
            if (action == null) throw new ArgumentNullException(nameof(action));
            ExecuteAction<object>(() => { action(); return null; });
        }

        public TResult ExecuteAction<TResult>(Func<TResult> func)
        {
            if (func == null) throw new ArgumentNullException(nameof(func));

            var shouldRetry = RetryStrategy.GetShouldRetry();
            var retryCount = 0;
            while (true)
            {
                Exception lastError;
                TimeSpan delay;
                try
                {
                    return func();
                }
                catch (Exception ex)
                {
                    lastError = ex;
                    if (!ErrorDetectionStrategy.IsTransient(lastError) || !shouldRetry(retryCount++, lastError, out delay))
                    {
                        throw;
                    }
                }

                if (delay.TotalMilliseconds < 0) delay = TimeSpan.Zero;
                OnRetrying(retryCount, lastError, delay);
                if (delay > TimeSpan.Zero)
                {
                    Thread.Sleep(delay);
                }
            }
        }

        protected virtual void OnRetrying(int retryCount, Exception lastError, TimeSpan delay)
        {
            Retrying?.Invoke(this, new RetryingEventArgs(retryCount, delay, lastError));
        }

        private sealed class TransientErrorIgnoreStrategy : ITransientErrorDetectionStrategy
        {
            public bool IsTransient(Exception ex) => false;
        }
    }

    /// <summary>A retry policy whose detection strategy is created from its type.</summary>
    public class RetryPolicy<T> : RetryPolicy where T : ITransientErrorDetectionStrategy, new()
    {
        public RetryPolicy(RetryStrategy retryStrategy)
            : base(new T(), retryStrategy)
        {
        }

        public RetryPolicy(int retryCount, TimeSpan retryInterval)
            : base(new T(), retryCount, retryInterval)
        {
        }
    }
}
