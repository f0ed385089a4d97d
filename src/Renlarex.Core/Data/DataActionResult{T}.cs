namespace Renlarex.Core.Data
{
    using System;

    /// <summary>
    /// Represents a business action that has occurred that is expected to produce
    /// data as a result.
    /// </summary>
    /// <typeparam name="T">The type of data expected to be produced by the action.</typeparam>
    public class DataActionResult<T> : DataActionResult, IDataActionResult<T>
        where T : class, IDataContainerElement
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResult{T}"/> class.
        /// </summary>
        public DataActionResult() {}

        /// <summary>
        /// Initializes a new instance of the <see cref="DataActionResult{T}"/> class.
        /// </summary>
        /// <param name="result">The result.</param>
        public DataActionResult(DataActionResult result)
        {
            // Null is rejected up front because the status and the messages are read from the
            // result.
            if (result == null)
                throw new ArgumentNullException(nameof(result));

            // The list itself is shared, not copied, so messages added to either result afterwards
            // appear in both. Data is not taken over; callers set it separately.
            this.Messages = result.Messages;
            this.Status = result.Status;
        }

        /// <summary>
        /// The data returned from the action. May be null or business-policy dependent
        /// partial data.
        /// </summary>
        /// <value>The data.</value>
        public T Data { get; set; }

        /// <summary>
        /// Gets a value indicating whether this instance has data.
        /// </summary>
        public override bool HasData => this.Data != null;
    }
}
