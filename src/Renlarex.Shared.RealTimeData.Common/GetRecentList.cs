/*
 * Holds the messages for reading and deleting recent lists. A GetRecentListRequest picks a list by
 * resource and name and can carry a data class full name with filter values as strings. The
 * matching response returns the entries as a RecentListEntries child set, where each entry holds a
 * key and four info strings. The delete pair carries one flag that limits deletion to the current
 * client, and a response with success or error.
 */
using System;
using Renlarex.Core.Data;
using System.Diagnostics;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	[DebuggerDisplay("Resource:{Resource} Name:{Name}")]
	public class GetRecentListRequest : DataContainer
	{
		public GetRecentListRequest()
		{
		}

		public GetRecentListRequest(IDataContainerElement element)
			: base(element)
		{
		}

		public string Resource
		{
			get { return GetValue<string>("Resource"); }
			set { this["Resource"] = value; }
		}

		public string Name
		{
			get { return GetValue<string>("Name"); }
			set { this["Name"] = value; }
		}

		public string DataClassFullname
		{
			get { return GetValue<string>("DataClassFullname"); }
			set { this["DataClassFullname"] = value; }
		}

		public string DataClassFilterValues
		{
			get { return GetValue<string>("DataClassFilterValues"); }
			set { this["DataClassFilterValues"] = value; }
		}
	}

	[Serializable]
	public class RecentListEntry : DataContainer
	{
		public RecentListEntry()
		{
		}

		public string Key
		{
			get { return GetValue<string>("Key"); }
			set { this["Key"] = value; }
		}

		public string Info1A
		{
			get { return GetValue<string>("Info1A"); }
			set { this["Info1A"] = value; }
		}

		public string Info1B
		{
			get { return GetValue<string>("Info1B"); }
			set { this["Info1B"] = value; }
		}

		public string Info2A
		{
			get { return GetValue<string>("Info2A"); }
			set { this["Info2A"] = value; }
		}

		public string Info2B
		{
			get { return GetValue<string>("Info2B"); }
			set { this["Info2B"] = value; }
		}
	}

	[Serializable]
	public class RecentListEntries : DataContainerSet<RecentListEntry>
	{
		public RecentListEntries()
		{
		}

		/// <summary>
		/// Shows only the count; for example, three entries give "RecentListEntries: Count=3".
		/// </summary>
		public override string ToString()
		{
			return string.Format("RecentListEntries: Count={0}", Count);
		}
	}

	public class GetRecentListResponse : ServiceOperationResponseBase
	{
		public static GetRecentListResponse ErrorResponse(string error)
		{
			return new GetRecentListResponse { Success = false, Error = error };
		}

		/// <summary>
		/// Runs the Suggestions setter with null, unlike the element-based constructor, which keeps
		/// whatever the element holds.
		/// </summary>
		public GetRecentListResponse()
		{
            Suggestions = null;
		}

		public GetRecentListResponse(IDataContainerElement element)
			: base(element)
		{
		}

		public RecentListEntries Suggestions
		{
            // No factory delegate is passed to GetChild here, unlike the recent-list children in
            // the save request and ShortRecentList.
            get { return GetChild<RecentListEntries>("Suggestions"); }
            set { SetChild<RecentListEntries>(value, "Suggestions"); }
		}
	}

	[Serializable]
	[DebuggerDisplay("Resource:{OnlyForCurrentClient} Name:{Name}")]
	public class DeleteRecentListRequest : DataContainer
	{
		public DeleteRecentListRequest()
		{
			// The default constructor sets the flag to false explicitly, while the element-based
			// constructor takes the value the element supplies.
			OnlyForCurrentClient = false;
		}

		public DeleteRecentListRequest(IDataContainerElement element)
			: base(element)
		{
		}

		public bool OnlyForCurrentClient
		{
			get { return GetValue<bool>("OnlyForCurrentClient"); }
			set { this["OnlyForCurrentClient"] = value; }
		}
	}

	public class DeleteRecentListResponse : ServiceOperationResponseBase
	{
        public static DeleteRecentListResponse ErrorResponse(string error)
        {
            return new DeleteRecentListResponse { Success = false, Error = error };
        }

        public DeleteRecentListResponse()
		{
		}

		public DeleteRecentListResponse(IDataContainerElement element)
			: base(element)
		{
		}
	}
}
