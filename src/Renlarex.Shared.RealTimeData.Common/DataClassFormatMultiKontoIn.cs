/*
 * Formatting request for multiple accounts that adds a Journal string to the inherited PartnerId,
 * PackageId and Name. FullName is still derived from those three inherited values.
 */
using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable()]
	public class DataClassFormatMultiKontoIn : DataClassRequestBase
	{
		#region Construction

		public DataClassFormatMultiKontoIn() { }
		public DataClassFormatMultiKontoIn(IDataContainerElement container) : base(container) { }
		#endregion

		#region Properties

		public string Journal
		{
			get { return GetValue<string>("Journal"); }
			set { this["Journal"] = value; }
		}
		#endregion
	}
}
