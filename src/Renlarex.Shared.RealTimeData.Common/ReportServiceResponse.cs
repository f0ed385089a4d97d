namespace Renlarex.Shared.RealTimeData.Common
{
    using Renlarex.Core.Data;

    /// <summary>
    /// 	Report service response.
    /// </summary>
    public class ReportServiceResponse : ServiceOperationResponseBase
    {
        /// <summary>
        ///     Error response with only a success flag and an error message.
        /// </summary>
        /// <param name="error">
        ///     Error message.
        /// </param>
        /// <returns>
        ///     Instance of <see cref="ReportServiceResponse" />.
        /// </returns>
        public static ReportServiceResponse ErrorResponse(string error)
        {
            // Builds the failure shape directly; callers test Success first and read Error only
            // when it is false.
            return new ReportServiceResponse
                {
                    Success = false,
                    Error = error
                };
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="ReportServiceResponse"/> class.
        /// </summary>
        public ReportServiceResponse()
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="ReportServiceResponse"/> class.
        /// </summary>
        /// <param name="element"> The wrapper to base this instance on. </param>
        public ReportServiceResponse(IDataContainerElement element) : base(element)
        {
        }
    }
}
