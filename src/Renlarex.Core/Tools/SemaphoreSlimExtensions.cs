using System;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Lets a SemaphoreSlim be held in a using block; disposing the returned object releases one
    /// slot.
    /// </summary>
    [PublicAPI]
    public static class SemaphoreSlimExtensions
    {
        #region Sync


        /// <summary>
        /// Waits until the <see cref="SemaphoreSlim"/> lets us in.
        /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
        /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
        /// </summary>
        [NotNull]
        public static IDisposable WaitAutoReset([NotNull] this SemaphoreSlim semaphore)
        {
            if(semaphore == null)
                throw new ArgumentNullException(nameof(semaphore));

            semaphore.Wait();
            // The caller must dispose the guard exactly once per acquired slot.
            return new LambdaRAIIGuard(() => semaphore.Release());
        }

      /// <summary>
      /// Waits until the <see cref="SemaphoreSlim"/> lets us in or the <paramref name="timeout"/> expires.
      /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
      /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
      /// </summary>
      [CanBeNull]
      public static IDisposable WaitAutoReset([NotNull] this SemaphoreSlim semaphore, TimeSpan timeout)
        {
            if(semaphore == null)
                throw new ArgumentNullException(nameof(semaphore));

            if(semaphore.Wait(timeout))
                return new LambdaRAIIGuard(() => semaphore.Release());
            
            // Null means the timeout expired and nothing was acquired, so there is nothing to
            // release.
            return null;
        }


        #endregion
        #region Async


        /// <summary>
        /// Waits until the <see cref="SemaphoreSlim"/> lets us in.
        /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
        /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
        /// </summary>
        [ItemNotNull]
        public static Task<IDisposable> WaitAutoResetAsync([NotNull] this SemaphoreSlim semaphore)
        {
            return WaitAutoResetAsync(semaphore, CancellationToken.None);
        }

        /// <summary>
        /// Waits until the <see cref="SemaphoreSlim"/> lets us in or the <paramref name="cancellationToken"/> raises a cancel.
        /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
        /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
        /// </summary>
        [ItemCanBeNull]
        public static async Task<IDisposable> WaitAutoResetAsync([NotNull] this SemaphoreSlim semaphore, CancellationToken cancellationToken)
        {
            if(semaphore == null)
                throw new ArgumentNullException(nameof(semaphore));

            // Cancellation throws OperationCanceledException and acquires nothing, so this
            // overload never returns null.
            await semaphore.WaitAsync(cancellationToken).ConfigureAwait(false);
            return new LambdaRAIIGuard(() => semaphore.Release());
        }

        /// <summary>
        /// Waits until the <see cref="SemaphoreSlim"/> lets us in or the <paramref name="timeout"/> expires.
        /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
        /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
        /// </summary>
        [ItemNotNull]
        public static Task<IDisposable> WaitAutoResetAsync([NotNull] this SemaphoreSlim semaphore, TimeSpan timeout)
        {
            return WaitAutoResetAsync(semaphore, timeout, CancellationToken.None);
        }

        /// <summary>
        /// Waits until the <see cref="SemaphoreSlim"/> lets us in or the <paramref name="timeout"/> expires or the <paramref name="cancellationToken"/> raises a cancel.
        /// When the returned <see cref="IDisposable"/> is dispose it will release the <see cref="SemaphoreSlim"/>.
        /// This allows us to create an automatically reset <see cref="SemaphoreSlim"/>.
        /// </summary>
        [ItemCanBeNull]
        public static async Task<IDisposable> WaitAutoResetAsync([NotNull] this SemaphoreSlim semaphore, TimeSpan timeout, CancellationToken cancellationToken)
        {
            if(semaphore == null)
                throw new ArgumentNullException(nameof(semaphore));

            // Returns null on timeout; cancellation throws instead.
            if(await semaphore.WaitAsync(timeout, cancellationToken).ConfigureAwait(false))
                return new LambdaRAIIGuard(() => semaphore.Release());

            return null;
        }


        #endregion
    }
}
