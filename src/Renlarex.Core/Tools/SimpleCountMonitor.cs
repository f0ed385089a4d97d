using System;
using System.Threading;
using JetBrains.Annotations;


namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Counts nested entries. IsSet is true while some Enter call has not yet been matched by a
    /// Dispose.
    /// </summary>
    public class SimpleCountMonitor : IDisposable
    {
        private int _setCount;

        public bool IsSet
        {
            get { return _setCount > 0; }
        }

        /// <summary>
        /// Sets the counter unsafe. For usage and danger see comment of EnterWithUnsafeDisposable
        /// </summary>
        public void EnterUnsafe()
        {
            ValidateIntegraty();
            Interlocked.Increment(ref _setCount);
        }

        /// <summary>
        /// Use:
        /// <code>
        /// using (EnterWithUnsafeDisposable()) 
        /// {
        ///    // do something ...
        /// }
        /// </code>
        /// If you forgot to "using" then the internal counter will not be decremented correctly and messed.
        /// </summary>
        [MustUseReturnValue]
        public IDisposable EnterWithUnsafeDisposable()
        {
            // Returns this monitor itself, so every Dispose of the result decrements the shared
            // count.
            EnterUnsafe();
            return this;
        }

        [MustUseReturnValue]
        public IDisposable EnterWithSafeDisposable()
        {
            EnterUnsafe();
            return new LambdaRAIIGuard(Dispose);
        }
        
        /// <summary>
        /// The check runs after decrementing, so an unmatched Dispose throws with the count already
        /// below zero.
        /// </summary>
        public void Dispose()
        {
            Interlocked.Decrement(ref _setCount);
            ValidateIntegraty();
        }

        private void ValidateIntegraty()
        {
            if (_setCount < 0)
                throw new InvalidOperationException("_setCount should not be < 0");
        }
    }
}
