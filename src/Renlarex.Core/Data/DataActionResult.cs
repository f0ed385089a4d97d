namespace Renlarex.Core.Data
{
    using System;

    /// <summary>
    /// Represents a business action that has occurred.
    /// </summary>
    public class DataActionResult : IDataActionResult
    {
        /// <summary>
        /// Error Code for "PrimaryKeyViolation"
        /// </summary>
        public static readonly string CodeForPrimaryKeyViolation = "PRIMARYKEYVIOLATION";

        /// <summary>
        /// Error Code for "FieldTruncated"
        /// </summary>
        public static readonly string CodeForFieldTruncated = "FIELDTRUNCATED";

        /// <summary>
        /// Error Code for "ValidationFailed"
        /// </summary>
        public static readonly string CodeForValidationFailed = "VALIDATIONFAILED";

        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResult"/> class.
        /// </summary>
        public DataActionResult()
        {
            // The list is created here because the factory methods use nested collection
            // initializers (Messages = { ... }), which call Add on an existing list rather than
            // assigning a new one; without it they would throw a NullReferenceException. Status
            // stays at its default value 0, which Success treats as not successful, so a result
            // built only with this constructor reports failure until a status is set.
            this.Messages = new DataActionResultMessages();
        }

        /// <summary>
        /// Gets or sets the status of the action that was performed.
        /// </summary>
        /// <value>The status.</value>
        public DataActionResultStatus Status { get; set; }

        /// <summary>
        /// Gets all the messages that resulted from performing the action.
        /// </summary>
        /// <value>The messages.</value>
        public DataActionResultMessages Messages { get; set; }

        /// <summary>
        /// Gets a value indicating whether this instance has data.
        /// </summary>
        public virtual bool HasData => false;

        /// <summary>
        /// Gets a value indicating whether the <see cref="Status" /> indicates a successful result.
        /// Due to the enum layout, 400 is the first status that is considered a failure.
        /// </summary>
        /// <value><c>true</c> if success; otherwise, <c>false</c>.</value>
        public virtual bool Success => (int)this.Status < 400 && (int)this.Status > 0;

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.PrimaryKeyViolation</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForPrimaryKeyViolation" />
        /// using the supplied arguments. Occurs if a record with the same primary key already exists in the persistent store.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        public static DataActionResult<T> PrimaryKeyViolation<T>(string message, string detail, string context)
            where T : class, IDataContainerElement { return DataActionResult.PrimaryKeyViolation<T>(message, detail, context, null); }

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.PrimaryKeyViolation</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForPrimaryKeyViolation" />
        /// using the supplied arguments. Occurs if a record with the same primary key already exists in the persistent store.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        /// <param name="stackTrace">The stack trace of the error, if any</param>
        public static DataActionResult<T> PrimaryKeyViolation<T>(string message, string detail, string context, string stackTrace)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>
            {
                // These failure results always have a null Data, so HasData is false and
                // DataActionResultException.GetData returns null for them. The truncation and
                // validation factories below follow the same rule.
                Data = null,
                Status = DataActionResultStatus.PrimaryKeyViolation,
                Messages =
                                    {
                                        new DataActionResultMessage
                                        {
                                            // Exactly one message is added to the list the
                                            // constructor created. StackTrace may be null, which
                                            // the three-argument overload always passes, and
                                            // Context is stored exactly as the caller supplies it.
                                            Severity = DataActionResultMessageSeverity.Error, Message = message,
                                            MessageCode = DataActionResult.CodeForPrimaryKeyViolation, Detail = detail,
                                            StackTrace = stackTrace, Context = context
                                        }
                                    }
            };

        /// <summary>
        /// Returns a <see cref="DataActionResult" />  with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.FieldTruncated</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForFieldTruncated" />
        /// using the supplied arguments. Occurs if a string field of an entity instance exceeded the column length defined for the column in the target data store
        /// and the field had to be truncated when persisting the data.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        public static DataActionResult<T> FieldTruncated<T>(string message, string detail, string context)
            where T : class, IDataContainerElement { return DataActionResult.FieldTruncated<T>(message, detail, context, null); }

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.FieldTruncated</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForFieldTruncated" />
        /// using the supplied arguments. Occurs if a string field of an entity instance exceeded the column length defined for the column in the target data store
        /// and the field had to be truncated when persisting the data.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        /// <param name="stackTrace">The stack trace of the error, if any</param>
        public static DataActionResult<T> FieldTruncated<T>(string message, string detail, string context, string stackTrace)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>
            {
                // This has the same shape as the key-violation result: no data and one Error
                // message, with only the status and code differing. Callers that test for
                // truncation should compare MessageCode with CodeForFieldTruncated rather than the
                // message text, since Message is meant for users and is not language independent.
                Data = null,
                Status = DataActionResultStatus.FieldTruncated,
                Messages =
                                    {
                                        new DataActionResultMessage
                                        {
                                            // Severity is fixed at Error, not Fatal. In this class
                                            // only ServerError uses Fatal, so clients can tell
                                            // store-side rule violations from unexpected failures
                                            // by severity alone.
                                            Severity = DataActionResultMessageSeverity.Error, Message = message,
                                            MessageCode = DataActionResult.CodeForFieldTruncated, Detail = detail, StackTrace = stackTrace,
                                            Context = context
                                        }
                                    }
            };

        /// <summary>
        /// Returns a <see cref="DataActionResult"/> with a <see cref="DataActionResultStatus"/> of <c>DataActionResultStatus.ValidationFailed</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity"/> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForValidationFailed" />
        /// using the supplied arguments. Occurs if the entity instance failed validation. Details of which property resulted in a validation issue
        /// are provided by the <see cref="DataActionResult{T}.Data" /> and <see cref="DataActionResult.Messages" />
        /// properties of the returned <see cref="DataActionResult{T}"/> or in an exception of type <see cref="DataActionResultException" />.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        public static DataActionResult<T> ValidationFailed<T>(string message, string detail, string context)
            where T : class, IDataContainerElement { return DataActionResult.ValidationFailed<T>(message, detail, context, null); }

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ValidationFailed</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <see cref="CodeForValidationFailed" />
        /// using the supplied arguments. Occurs if the entity instance failed validation. Details of which property resulted in a validation issue
        /// are provided by the <see cref="DataActionResult{T}.Data" /> and <see cref="DataActionResult.Messages" />
        /// properties of the returned <see cref="DataActionResult{T}" /> or in an exception of type <see cref="DataActionResultException" />.
        /// </summary>
        /// <param name="message">The message. Depending on the entity metadata provided to the data engine class and the application client capabilities, this text will be presented to the user.</param>
        /// <param name="detail">Additional information for technical users</param>
        /// <param name="context">Defines the context where the error message applies.</param>
        /// <param name="stackTrace">The stack trace of the error, if any</param>
        public static DataActionResult<T> ValidationFailed<T>(string message, string detail, string context, string stackTrace)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>
            {
                // Data is null even though an entity failed validation. Which property failed has
                // to be conveyed through the Context and Detail the caller supplies.
                Data = null,
                Status = DataActionResultStatus.ValidationFailed,
                Messages =
                                    {
                                        new DataActionResultMessage
                                        {
                                            // A single message is created here. Several validation
                                            // problems need either one combined message or further
                                            // Add calls on the returned result's Messages.
                                            Severity = DataActionResultMessageSeverity.Error, Message = message,
                                            MessageCode = DataActionResult.CodeForValidationFailed, Detail = detail, StackTrace = stackTrace,
                                            Context = context
                                        }
                                    }
            };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.Success</c>
        /// using the supplied argument.
        /// </summary>
        /// <param name="data">The data.</param>
        public static DataActionResult<T> Succeeded<T>(T data)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>{ Data = data, Status = DataActionResultStatus.Success };

        /// <summary>
        /// Returns a <see cref="DataActionResult" />  with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.Success</c>.
        /// </summary>
        public static DataActionResult Succeeded() => new DataActionResult { Status = DataActionResultStatus.Success };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.NotFound</c>
        /// and no data.
        /// </summary>
        public static DataActionResult<T> NotFound<T>()
            where T : class, IDataContainerElement =>
            new DataActionResult<T>{ Data = default(T), Status = DataActionResultStatus.NotFound };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.Forbidden</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <c>null</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="message">The message. Depending on the application client capabilities, this text will be presented to the user.</param>
        public static DataActionResult Forbidden(string message) =>
            new DataActionResult{ Status = DataActionResultStatus.Forbidden, Messages = { new DataActionResultMessage{ Severity = DataActionResultMessageSeverity.Error, Message = message } } };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.Forbidden</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <c>null</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="message">The message. Depending on the application client capabilities, this text will be presented to the user.</param>
        public static DataActionResult<T> Forbidden<T>(string message)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>(DataActionResult.Forbidden(message)){ Data = default(T) };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.Forbidden</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Error</c>
        /// and a message code of <c>null</c>
        /// using the supplied arguments. The <see cref="DataActionResult{T}.Data" /> property contains the data requested by the operation.
        /// </summary>
        /// <param name="message">The message. Depending on the application client capabilities, this text will be presented to the user.</param>
        /// <param name="data">The data.</param>
        public static DataActionResult<T> Forbidden<T>(T data, string message)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>(DataActionResult.Forbidden(message)){Data = data};

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ServerError</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Fatal</c>
        /// and a message code of <c>SERVERERROR</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="ex">The exception that occurred while performing the action.</param>
        public static DataActionResult ServerError(Exception ex) => DataActionResult.ServerError(ex.Message, ex);

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ServerError</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Fatal</c>
        /// and a message code of <c>SERVERERROR</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="message">The message. Depending on the application client capabilities, this text will be presented to the user.</param>
        /// <param name="ex">The exception that occurred while performing the action.</param>
        public static DataActionResult ServerError(string message, Exception ex)
        {
            // Both ServerError overloads dereference ex, so ex must not be null. The one-argument
            // overload uses ex.Message both as the user message and as the detail.
            var result = new DataActionResult
                         {
                             Status = DataActionResultStatus.ServerError
                         };

            // Detail holds only the exception's own message, while StackTrace uses ex.ToString(),
            // which includes the exception type, message, any inner exceptions and the stack
            // trace. The code "SERVERERROR" is a literal rather than one of the public Code
            // constants, and Context is left null.
            var resultMessage = new DataActionResultMessage
                                {
                                    Severity = DataActionResultMessageSeverity.Fatal,
                                    Message = message,
                                    MessageCode = "SERVERERROR",
                                    Detail = ex.Message,
                                    StackTrace = ex.ToString()
                                };


            // The result holds exactly one Fatal message; the generic ServerError overloads wrap
            // this same result.
            result.Messages.Add(resultMessage);


            return result;
        }

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ServerError</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Fatal</c>
        /// and a message code of <c>SERVERERROR</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="ex">The exception that occurred while performing the action.</param>
        public static DataActionResult<T> ServerError<T>(Exception ex)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>(DataActionResult.ServerError(ex)){ Data = default(T) };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ServerError</c> and
        /// a fixed <see cref="DataActionResultMessageSeverity" /> of <c>DataActionResultMessageSeverity.Fatal</c>
        /// and a message code of <c>SERVERERROR</c>
        /// using the supplied arguments.
        /// </summary>
        /// <param name="message">The message. Depending on the application client capabilities, this text will be presented to the user.</param>
        /// <param name="ex">The exception that occurred while performing the action.</param>
        public static DataActionResult<T> ServerError<T>(string message, Exception ex)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>(DataActionResult.ServerError(message, ex)){ Data = default(T) };

        /// <summary>
        /// Returns a <see cref="DataActionResult" /> with a <see cref="DataActionResultStatus" /> of <c>DataActionResultStatus.ConcurrencyError</c>
        /// using the supplied argument. The <see cref="DataActionResult{T}.Data" /> property contains the most-recent
        /// version of the data as it exist in the persistent store.
        /// </summary>
        /// <param name="data">The data.</param>
        public static DataActionResult<T> Concurrency<T>(T data)
            where T : class, IDataContainerElement =>
            new DataActionResult<T>{ Data = data, Status = DataActionResultStatus.ConcurrencyError };
    }
}
