using System;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Base of the requests that are sent on behalf of an application: it carries the
	/// application id and the ad-hoc filters the user has set on the part.
	/// </summary>
	[Serializable]
	public class ApplicationRequest : DataContainer
	{
		public ApplicationRequest() { }

		public ApplicationRequest(IDataContainerElement container)
			: base(container)
		{ }

		[MetadataProperty()]
		public string ApplicationId
		{
			get { return GetValue<string>(MetadataConstants.ApplicationId); }
			set { this[MetadataConstants.ApplicationId] = value; }
		}

		/// <summary>
		/// Reading creates an empty collection when none is stored.
		/// </summary>
		[MetadataProperty()]
		public FieldFilters AdHocFilters
		{
			get { return GetChild<FieldFilters>(MetadataConstants.AdHocFilters, () => new FieldFilters()); }
			set { SetChild<FieldFilters>(value, MetadataConstants.AdHocFilters); }
		}
	}
}
