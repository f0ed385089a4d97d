/*
 * Defines the messages for copying a solution. The request carries a source partner id, a source
 * package id and a target package id, each stored under a key of the same name in the underlying
 * data container. The response reports only success or an error text.
 */
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class CopySolutionRequest : DataContainer
	{
		public CopySolutionRequest()
		{
		}

		public CopySolutionRequest(IDataContainerElement element)
			: base(element)
		{
		}

		public string SourcePartnerId
		{
			get { return GetValue<string>("SourcePartnerId"); }
			set { this["SourcePartnerId"] = value; }
		}

		public string SourcePackageId
		{
			get { return GetValue<string>("SourcePackageId"); }
			set { this["SourcePackageId"] = value; }
		}

		public string TargetPackageId
		{
			get { return GetValue<string>("TargetPackageId"); }
			set { this["TargetPackageId"] = value; }
		}
    }

	public class CopySolutionResponse : ServiceOperationResponseBase
	{
		/// <summary>
		/// Callers can use these factories instead of setting Success and Error by hand; the
		/// success case leaves Error unassigned.
		/// </summary>
		public static CopySolutionResponse SuccessResponse()
		{
			return new CopySolutionResponse { Success = true };
		}

		public static CopySolutionResponse ErrorResponse(string error)
		{
			return new CopySolutionResponse { Success = false, Error = error };
		}

		public CopySolutionResponse()
		{
		}

		public CopySolutionResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
