namespace Renlarex.Core.Data
{
    using System;

    /// <summary>
    /// Class DataActionResultException.
    /// </summary>
    public class DataActionResultException : Exception
    {
        /// <summary>
        /// Class Constructor.
        /// </summary>
        public DataActionResultException() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResultException" /> class.
        /// </summary>
        /// <param name="message">The message.</param>
        public DataActionResultException(string message)
            : base(message) {}

        /// <summary>
        /// Class Constructor.
        /// </summary>
        /// <param name="result">Details of rule violations.</param>
        public DataActionResultException(DataActionResult result)
            : base(string.Empty) { this.Result = result; }

        /// <summary>
        /// Class Constructor.
        /// </summary>
        /// <param name="result">Details of rule violations.</param>
        /// <param name="context">message context of the first message in the list.</param>
        public DataActionResultException(DataActionResult result, DataActionResultMessageContext context)
            : base(string.Empty)
        {
            this.Result = result;
            // The context is written only into the first message, and the other messages keep
            // theirs. A null context or an empty list leaves the result unchanged, but a non-null
            // context requires a non-null result.
            if (context != null && this.Result.Messages.Count > 0)
            {
                // This overwrites any earlier context and changes the caller's result object,
                // because the same instance is stored.
                this.Result.Messages[0].Context = context.ToString();
            }
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResultException" /> class.
        /// </summary>
        /// <param name="message">The message.</param>
        /// <param name="result">Details of violation.</param>
        public DataActionResultException(string message, DataActionResult result)
            : base(message) { this.Result = result; }

        /// <summary>
        ///     Gets or sets the result.
        /// </summary>
        /// <value>The result.</value>
        public DataActionResult Result { get; set; }

        /// <summary>
        /// Returns data, if any, of Result.
        /// </summary>
        public T GetData<T>()
            where T : class, IDataContainerElement
        {
            // Result must be set here. A result without data returns null before any cast is
            // attempted.
            if (!this.Result.HasData)
            {
                return null;
            }

            // If Result holds data of a different type, the as-cast yields null, so the method
            // returns null instead of throwing.
            var result = this.Result as DataActionResult<T>;

            return result?.Data;
        }

        /// <summary>
        /// Gets a message that describes the current exception.
        /// </summary>
        public override string Message
        {
            get
            {
                // A message passed to a constructor takes precedence over the messages of Result.
                if (!string.IsNullOrEmpty(base.Message))
                {
                    return base.Message;
                }

                // Otherwise each message is listed on its own line as "Severity: Message", and a
                // fixed fallback text is used when there are none.
                return this.Result != null && this.Result.Messages != null && this.Result.Messages.Count > 0
                           ? this.Result.Messages.ToString()
                           : "Es ist ein Fehler bei einer Anfrage aufgetreten.";
            }
        }
    }
}
