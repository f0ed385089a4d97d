/*
 * Pairs a request that holds a set of short recent lists to store with a response that reports
 * success or, when built from an exception, that exception's message.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	public class SaveRecentListsRequest : DataContainer
	{
		public SaveRecentListsRequest()
		{
		}

		public SaveRecentListsRequest(IDataContainerElement element)
			: base(element)
		{
		}
		
		public ShortRecentLists RecentLists
		{
            // The factory passed to GetChild builds an empty ShortRecentLists for the getter to
            // use when no child is held.
            get { return GetChild<ShortRecentLists>("RecentLists", ()=>new ShortRecentLists()); }
            set { SetChild<ShortRecentLists>(value, "RecentLists"); }
		}
	}

	public class SaveRecentListsResponse : ServiceOperationResponseBase
	{
		public static SaveRecentListsResponse SuccessResponse()
		{
            return new SaveRecentListsResponse { Success = true };
		}

		/// <summary>
		/// Only ex.Message is kept; the exception type and stack trace do not reach the response.
		/// </summary>
		public static SaveRecentListsResponse ErrorResponse(Exception ex)
		{
            return new SaveRecentListsResponse { Success = false, Error = ex.Message };
		}

        public SaveRecentListsResponse()
		{
		}

        public SaveRecentListsResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
