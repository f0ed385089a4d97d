using System;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// This class provides control over the event tracing consumer session.
    /// </summary>
    /// <remarks>06/07/2014 Init</remarks>
    public class Consumer : IDisposable
    {
        #region EventWriter
        
        /// <summary>
        /// Event writer is a delegtate to functions that are invoked on each incoming ETW log message.
        /// </summary>
        /// <param name="info"> The event info.</param>
        /// <remarks>29/06/2014 Init</remarks>
        public delegate void EventWriter(EventData info);
        #endregion

        #region Properties

        /// <summary>
        /// Gets a value indicating whether the session is tracing.
        /// </summary>
        /// <value>True if the session is tracing.</value>
        /// <remarks>29/06/2014 Init</remarks>
        public bool IsTracing
        {
            // A handle of zero means no consumer trace has been opened or reported by SetTrace.
            get { return TraceHandle != 0; }
        }

        /// <summary>
        /// Gets the session being used in tracing.
        /// </summary>
        /// <value>The session.</value>
        /// <remarks>29/06/2014 Init</remarks>
        public Session Session { get; private set; }

        /// <summary>
        /// Gets or sets the trace handle.
        /// </summary>
        /// <value>The handle to the userspace trace logging session initiated by calling <see cref="StartTrace"/>.</value>
        /// <remarks>29/06/2014 Init</remarks>
        private ulong TraceHandle { get; set; }

        /// <summary>
        /// Gets or sets the event writer callback.
        /// </summary>
        /// <value>The event call back.</value>
        /// <remarks>29/06/2014 Init</remarks>
        private EventWriter EventWriterCallback { get; set; }

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the Consumer class.
        /// </summary>
        /// <param name="eventWriter"> The event call back.</param>
        /// <param name="session"> The session.</param>
        /// <remarks>29/06/2014 Init</remarks>
        public Consumer(EventWriter eventWriter, Session session)
        {
            Session = session;
            EventWriterCallback = eventWriter;
        }
        #endregion

        #region Methods

        /// <summary>
        /// Start tracing session consumer.
        /// </summary>
        /// <remarks>29/06/2014 Init</remarks>
        public void StartTrace()
        {
            if (IsTracing)
            {
                throw new InvalidOperationException("Trace is already running.");
            }

            // The native call reports the handle back through SetTrace, so IsTracing only turns
            // true once that callback has run.
            SafeNativeMethods.ProcessSession(Session.Name, WriteEvent, SetTrace);
        }

        /// <summary>
        /// Closes this consumer session.
        /// </summary>
        /// <remarks>29/06/2014 Init</remarks>
        public void Close()
        {
            // The session is stopped through logman before its handle is closed, and this runs
            // even if tracing never started, in which case the handle is 0.
            Controller.DisableSession(Session.Name);
            SafeNativeMethods.CloseSession(TraceHandle);
        }

        /// <summary>
        /// Delegate for <see cref="SafeNativeMethods.ProcessSession"/> to push the session handle back.
        /// </summary>
        /// <param name="traceHandle"> The trace handle.</param>
        /// <remarks>29/06/2014 Init</remarks>
        private void SetTrace(ulong traceHandle)
        {
            TraceHandle = traceHandle;
        }

        /// <summary>
        /// Delegate to <see cref="SafeNativeMethods.ProcessSession"/> to process tracing information.
        /// </summary>
        /// <param name="eventInfo"> The event info.</param>
        /// <remarks>29/06/2014 Init</remarks>
        private void WriteEvent(System.Text.StringBuilder eventInfo)
        {
            EventWriterCallback(new EventData(eventInfo));
        }

        /// <summary>
        /// Releases all resources used by this Consumer.
        /// </summary>
        /// <remarks>29/06/2014 Init</remarks>
        public void Dispose()
        {
            // Dispose and the finalizer both call Close, so the logman stop command runs on each
            // path that reaches it.
            Close();
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Consumer destructor.
        /// </summary>
        /// <remarks>29/06/2014 Init</remarks>
        ~Consumer()
        {
            Dispose();
        }
        #endregion       
    }
}
