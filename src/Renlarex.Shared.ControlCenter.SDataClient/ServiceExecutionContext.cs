/*
 * Runs a caller's asynchronous request against an SData service that a supplied factory creates
 * for each attempt and a supplied release delegate hands back afterwards. The public
 * ExecuteRequestAsync wraps the create, call and release steps in a lambda and passes it to
 * HandleServerRequestsAsync. That method runs the private retry loop and translates any exception
 * that escapes with HandleAppServerRequestException, passing the server endpoint. On a
 * ServerConnectionException the retry loop switches the endpoint through UpdateEndpoint and runs
 * the whole lambda again, so every retry gets a fresh service. An instance holds only the two
 * delegates and keeps no state between calls.
 */
using System;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Threading.Tasks;
using JetBrains.Annotations;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Core.Logging;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;

namespace Renlarex.Shared.ControlCenter.SDataClient
{
    internal class ServiceExecutionContext
    {
        /// <summary>
        /// Awaited once per attempt with the caller's context and token; its result is always
        /// passed to the release delegate.
        /// </summary>
        public delegate Task<SDataContract> CreateServiceDelegateAsync(ApplicationContext context, CancellationToken cancellationToken);

        public delegate void ReleaseServiceDelegate(SDataContract service);

        public delegate void RequestDelegate(SDataContract service);

        public delegate Task RequestDelegateAsync(SDataContract service);

        public delegate Task<T> RequestDelegateReturnAsync<T>(SDataContract service);

        public delegate T RequestDelegateReturn<out T>(SDataContract service);

        [NotNull]
        private readonly CreateServiceDelegateAsync _createServiceMethod;

        [NotNull]
        private readonly ReleaseServiceDelegate _releaseServiceMethod;

        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceExecutionContext"/> class.
        /// </summary>
        /// <param name="createServiceMethod">The create service method.</param>
        /// <param name="releaseServiceMethod">The release service method.</param>
        public ServiceExecutionContext([NotNull] CreateServiceDelegateAsync createServiceMethod, [NotNull] ReleaseServiceDelegate releaseServiceMethod)
        {
            if (createServiceMethod == null) throw new ArgumentNullException("createServiceMethod");
            if (releaseServiceMethod == null) throw new ArgumentNullException("releaseServiceMethod");

            _createServiceMethod = createServiceMethod;
            _releaseServiceMethod = releaseServiceMethod;
        }

        /// <summary>
        /// Executes the request.
        /// </summary>
        /// <param name="request">The request.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        public Task ExecuteRequestAsync([NotNull] RequestDelegateAsync request, [NotNull] ApplicationContext context, CancellationToken cancellationToken)
        {
            if (request == null) throw new ArgumentNullException("request");
            if (context == null) throw new ArgumentNullException("context");

            // The method is not async, so a null argument or an already cancelled token throws
            // directly to the caller instead of returning a faulted task.
            cancellationToken.ThrowIfCancellationRequested();

            return HandleServerRequestsAsync( async (rDelegate, ctx, ct) =>
                {
                    {
                        var service = await _createServiceMethod(ctx, ct).ConfigureAwait(false);
                        try
                        {
                            // This check sits inside the try so that a service created just before
                            // cancellation is still released.
                            ct.ThrowIfCancellationRequested();
                            await rDelegate(service).ConfigureAwait(false);
                        }
                        finally
                        {
                            // Runs whether the request succeeds, fails or is cancelled. If the
                            // factory itself throws, there is no service and nothing is released.
                            _releaseServiceMethod(service);
                        }
                    }
                }, request, context, cancellationToken);


        }

        /// <summary>
        /// Handles the server requests.
        /// </summary>
        /// <param name="request">The request.</param>
        /// <param name="requestDelegate">The request delegate.</param>
        /// <param name="context">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        private async Task HandleServerRequestsAsync(
            [NotNull] Func<RequestDelegateAsync, ApplicationContext, CancellationToken, Task> request,
            [NotNull] RequestDelegateAsync requestDelegate, [NotNull] ApplicationContext context,
            CancellationToken cancellationToken)
        {
            try
            {
                await ExecuteRequestAsync(request, requestDelegate, context.ServerInfo, context, cancellationToken).ConfigureAwait(false);
            }
            catch (Exception ex)
            {
                // When the context has no ServerInfo, an empty endpoint is passed to the
                // translation.
                var result = ex.HandleAppServerRequestException(context.ServerInfo != null ? context.ServerInfo.Endpoint : string.Empty);
                // If the handler returns the same exception, the bare throw keeps its original
                // stack trace; otherwise the translated exception replaces it.
                if (Equals(ex, result))
                    throw;
                else
                    throw result;
            }
        }

        /// <summary>
        /// Executes the request.
        /// </summary>
        /// <param name="request">The request.</param>
        /// <param name="requestDelegate">The request delegate.</param>
        /// <param name="serverContext">The context.</param>
        /// <param name="cancellationToken">The cancellation token.</param>
        private async Task ExecuteRequestAsync(Func<RequestDelegateAsync, ApplicationContext, CancellationToken, Task> request, [NotNull] RequestDelegateAsync requestDelegate, IAppServerContext serverContext, ApplicationContext context, CancellationToken cancellationToken)
        {
            // Trace: attempts run while retryCount goes 1→2→3→4→5. A fifth failure finds 5 < 5
            // false and throws, so there are at most five attempts and four endpoint switches.
            var retryCount = 1;

            while (true)
            {
                // Checked before every attempt, so a cancellation during a failed attempt stops
                // any further retries.
                cancellationToken.ThrowIfCancellationRequested();

                try
                {
                    await request(requestDelegate, context, cancellationToken).ConfigureAwait(false);
                    break;
                }
                catch (ServerConnectionException ex)
                {
                    TraceLog.Logger.LogError(ex);

                    if (retryCount < 5)
                    {
                        TraceLog.Logger.LogInformation("Es gibt Verbindungsprobleme mit dem Server: {0}\r\nEs wird nach einem anderen AppServer gesucht...", serverContext.Endpoint);

                        // If no other endpoint is found, control falls through and throws at once,
                        // without using up the remaining retries.
                        if (serverContext.UpdateEndpoint())
                        {
                            TraceLog.Logger.LogInformation("Neuen Server gefunden. Es wird nun mit '{0}' gearbeitet.", serverContext.Endpoint);

                            retryCount++;
                            continue;
                        }
                    }

                    // Rethrows the wrapped inner exception with its own stack trace. The throw
                    // statement that follows cannot run, but it ends the catch block for the
                    // compiler's flow analysis.
                    ExceptionDispatchInfo.Capture(ex.Exception).Throw();
                    throw ex.Exception;
                }
                catch (OperationCanceledException ex)
                {
                    // Cancellation is logged only as a warning and rethrown unchanged, with no
                    // retry.
                    TraceLog.Logger.WithFuncCtx().LogWarning(ex.ToString());
                    throw;
                }
                catch (Exception ex)
                {
                    // Any other exception is logged and rethrown without a retry; the caller
                    // translates it.
                    TraceLog.Logger.WithFuncCtx().LogError(ex);
                    throw;
                }
            }
        }
    }
}
