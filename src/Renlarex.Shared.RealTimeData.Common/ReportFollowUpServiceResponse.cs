/*
 * Response for the follow-up operation; it adds only constructors and an error factory to the
 * shared Success and Error fields.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class ReportFollowUpServiceResponse : ServiceOperationResponseBase
	{
		public static ReportFollowUpServiceResponse ErrorResponse(string error)
		{
			return new ReportFollowUpServiceResponse { Success = false, Error = error };
		}

		public ReportFollowUpServiceResponse()
			: base()
		{
		}

		public ReportFollowUpServiceResponse(IDataContainerElement element)
			: base(element)
		{
		}
    }
}
